' Prepares the form on load by setting a Monday-to-Sunday date range, defining the columns of two
' tables, restoring a saved tree layout and reading a print option from the INI file.
Partial Public Class frmFehlteilliste
    Inherits DevExpress.XtraEditors.XtraForm

    Private Sub frmFehlteilliste_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Weekday counts Sunday as 1, so on a Wednesday (4) this adds -2 and gives Monday; on
            ' a Sunday it gives the next day.
            datVon.EditValue = Today.AddDays(-Weekday(Today, FirstDayOfWeek.Sunday) + 2)
            ' On a Wednesday this adds 4 and gives Sunday; on a Sunday it adds 7.
            datBis.EditValue = Today.AddDays(8 - Weekday(Today, FirstDayOfWeek.Sunday))

            ' Columns added without a type default to String.
            dtFehlteile.Columns.Add("Datum", GetType(Date))
            dtFehlteile.Columns.Add("Art")
            dtFehlteile.Columns.Add("Bestellung")
            dtFehlteile.Columns.Add("Auftrag")
            dtFehlteile.Columns.Add("Menge", GetType(Double))

            ' This table has the same columns except Bestellung.
            dtNettoFehlteile.Columns.Add("Datum", GetType(Date))
            dtNettoFehlteile.Columns.Add("Art")
            dtNettoFehlteile.Columns.Add("Auftrag")
            dtNettoFehlteile.Columns.Add("Menge", GetType(Double))

            ' The layout is restored only if the file exists beside the executable.
            If System.IO.File.Exists(Application.StartupPath & "\Fehlteilliste.xml") Then
                tlAuftrag.RestoreLayoutFromXml(Application.StartupPath & "\Fehlteilliste.xml")
            End If

            chkDruckModal.Checked = Universal4.Database.NINB(Universal4.FileIO.INISRead("Fehlteilliste", "NichtModal", False, Universal4.FileIO.TextEncodings.Default, True, False), False)
        Catch ex As Exception
            ' Any failure is logged, and the steps after it are skipped.
            Universal4.FileIO.WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
        End Try
    End Sub

End Class
