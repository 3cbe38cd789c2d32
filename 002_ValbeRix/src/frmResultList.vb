''' <summary>
''' Ergebnisliste nach dem Einlesen einer Lizenzdatei (Lizenz.ImportLizenzFile): eine Zeile je Modulcode
''' mit Programm, Anzahl User und Ergebnistext.
''' </summary>
Friend Class frmResultList

    Public Sub New(ByVal Result As DataTable)
        Try
            InitializeComponent()
            gcResult.DataSource = Result
        Catch ex As Exception
            Universal4.FileIO.WriteErrorLog(ex, Nothing, False, "ERROR.LOG", False)
        End Try
    End Sub

    Private Sub btnSchließen_Click(sender As Object, e As EventArgs) Handles btnSchließen.Click
        Me.Close()
    End Sub

End Class
