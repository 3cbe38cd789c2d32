' Shows the date-change log for one order number and position in a grid, loaded by the constructor
' right after the designer setup, sorted oldest first.
Imports Universal4

Public Class frmTerminänderungsprotokoll
    Public Sub New(ByVal xAuftragsnummer As String,
                   ByVal xAuftragsposition As Integer)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        Call LadeTerminÄnderungsProtokoll(xAuftragsnummer:=xAuftragsnummer, xAuftragsposition:=xAuftragsposition)

    End Sub

    Private Sub LadeTerminÄnderungsProtokoll(ByVal xAuftragsnummer As String,
                                             ByVal xAuftragsposition As Integer)
        Try
            Dim strSqlBefehl As String = String.Empty
            Dim tmpDatatable As New DataTable

            strSqlBefehl = "SELECT Datum AS Änderungsdatum, Belegnummer AS Auftragsnummer, Position," &
                           " Terminart, Benutzer," &
                           "         Terminalt, Terminneu" &
                           "   FROM Terminänderungsprotokoll" &
                           "  WHERE Belegnummer = '" & Replace(xAuftragsnummer, "'", "''") & "' " &
                           "   AND Position = " & xAuftragsposition &
                           "  ORDER BY Datum "

            Call Database.DBSRead(tmpDatatable, strSqlBefehl, Nothing, False, True)

            ' With no matching rows, no data source is set and the grid stays empty.
            If Not tmpDatatable Is Nothing AndAlso
               tmpDatatable.Rows.Count > 0 Then
                gcTerminänderungsprotokoll.DataSource = tmpDatatable
                gvTerminänderungsprotokoll.BestFitColumns()
            End If

        Catch ex As Exception
            ' Any failure is only written to the error log, so construction still completes with
            ' an empty grid.
            Call Universal4.FileIO.WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
        End Try

    End Sub

End Class
