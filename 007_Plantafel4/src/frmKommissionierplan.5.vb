' Connects the toolbar buttons for saving, printing, cancelling and creating the picking plan to
' helper methods, and routes any exception to WriteErrorLog. Five option checkboxes are read on
' Load and written on FormClosing under an INI section named "Kommissionierplan " plus the
' logged-in user's ID, with each control's Name as the key. Drucke_alles copies _Kommissionsplan,
' adds order-level and assembly-description columns to each row, then opens either the report
' viewer or the report designer. Assembly descriptions are cached per article number, so
' Artikelstamm is queried once for each assembly it knows.
Imports Universal4.Database
Imports Universal4.FileIO
Imports BAU_VB4.VBFunctions
Imports BAU_VB4.VBFunctionsExtension
Imports System.Data.SqlClient
Imports DevExpress.XtraEditors
Partial Public Class frmKommissionierplan
    Inherits DevExpress.XtraEditors.XtraForm

#Region "Member(n)"
    ''' <summary>
    ''' Integer codes 1 to 3 for the article status categories.
    ''' </summary>
    Private Enum enArtikelstatus As Integer
        Kanban = 1
        Oberbaugruppe = 2
        Artikel = 3
    End Enum
#End Region

#Region "Button(s)"

    Private Sub btnSpeichern_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnSpeichern.ItemClick
        Try


            Kommissionsplan_speichern()
        Catch ex As Exception
            WriteErrorLog(ex)
        End Try
    End Sub

    Private Sub btnSpeichernDrucken_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnSpeichernDrucken.ItemClick
        Try
            ' Saving and printing run only when _Buchungen has rows. Otherwise a message is queued
            ' instead.
            If _Buchungen.Rows.Count > 0 Then
                Kommissionsplan_speichern()
                ' Passes -1 where the old-plan button passes the version chosen in the combo box.
                Drucke_Kommissionsplan(-1, ckDesigner.Checked)
            Else
                Meldung_eintragen(New System.Diagnostics.StackFrame().GetMethod().Name, "Keine Buchungen vorhanden")
            End If
        Catch ex As Exception
            WriteErrorLog(ex)
        Finally
            ' Runs after either branch and after an exception. It passes the same method name that
            ' Meldung_eintragen received, so the queued message is output here.
            Meldungen_ausgeben(New System.Diagnostics.StackFrame().GetMethod().Name)
        End Try
    End Sub

    Private Sub btnAltenKommplanDrucken_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnAltenKommplanDrucken.ItemClick
        Try


            ' The combo box's EditValue is passed as the version exactly as it stands.
            Drucke_Kommissionsplan(beiCbAlteKommplanVersion.EditValue,ckDesigner.Checked)
        Catch ex As Exception
            WriteErrorLog(ex)
        End Try
    End Sub

    Private Sub btnStorno_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnStorno.ItemClick
        Try
            ' Cancelling only happens on Yes. The form closes only if Kommissionierung_storniere
            ' returns without throwing, because an exception jumps to the Catch block.
            If XtraMessageBox.Show("Wollen Sie alle Kommissionspläne sowie das Kommissionslager für diesen Auftrag löschen?", "Storno", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                Kommissionierung_storniere()
                Me.Close()
            End If
        Catch ex As Exception
            WriteErrorLog(ex)
        End Try
    End Sub

    Private Sub btnKommissionsplan_erstellen_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnKommissionsplan_erstellen.ItemClick
        Try
            Kommissionsplan_erstellen()
        Catch ex As Exception
            WriteErrorLog(ex)
        End Try
    End Sub


#End Region

#Region "FormEvents"

    Private Sub frmKommissionierplan_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Each key is the control's Name, so renaming a checkbox leaves its stored value under
            ' the old key. The section is per user ID.
            INISWrite("Kommissionierplan " & LoginData.ID.ToString, ckMitKeineKommissionierung.Name, ckMitKeineKommissionierung.Checked)

            INISWrite("Kommissionierplan " & LoginData.ID.ToString, ckMitKanban.Name, ckMitKanban.Checked)
            INISWrite("Kommissionierplan " & LoginData.ID.ToString, ckMitOberbaugruppe.Name, ckMitOberbaugruppe.Checked)
            INISWrite("Kommissionierplan " & LoginData.ID.ToString, ckMasterDetailAnsicht.Name, ckMasterDetailAnsicht.Checked)
            INISWrite("Kommissionierplan " & LoginData.ID.ToString, ckBuchungenVerdichten.Name, ckBuchungenVerdichten.Checked)

        Catch ex As Exception
            WriteErrorLog(ex)
        End Try
    End Sub

    Private Sub frmKommissionierplan_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' All five reads share one Try, so an exception here leaves the later checkboxes at
            ' their designer values. The keys must match those written in FormClosing.
            ckMitKeineKommissionierung.Checked = NINB(INISRead("Kommissionierplan " & LoginData.ID.ToString, ckMitKeineKommissionierung.Name, True), False)

            ckMitKanban.Checked = NINB(INISRead("Kommissionierplan " & LoginData.ID.ToString, ckMitKanban.Name, True), False)
            ckMitOberbaugruppe.Checked = NINB(INISRead("Kommissionierplan " & LoginData.ID.ToString, ckMitOberbaugruppe.Name, True), False)
            ckMasterDetailAnsicht.Checked = NINB(INISRead("Kommissionierplan " & LoginData.ID.ToString, ckMasterDetailAnsicht.Name, True), False)
            ckBuchungenVerdichten.Checked = NINB(INISRead("Kommissionierplan " & LoginData.ID.ToString, ckBuchungenVerdichten.Name, True), False)
        Catch ex As Exception
            WriteErrorLog(ex)
        End Try
    End Sub


#End Region

#Region "Sonstige Methoden"



    Private Sub Drucke_alles(Optional Designer As Boolean = False)
        ' Always True. It serves as the second Case value in the Select below, so that Case
        ' matches Designer = True.
        Dim LogPrintInRepx As Boolean = True
        Try
            Dim RepxName As String = "Kommissionsplan_Komplett"
            Dim LiefertermienAuftrag As DateTime = Date.MinValue
            Dim ArtikelnummerAuftrag As String = String.Empty
            Dim Oberbaugruppen_Bezeichnung1 As New SortedList(Of String, String)
            Dim Oberbaugruppen_Bezeichnung2 As New SortedList(Of String, String)
            Dim tempOberbaugruppen As DataTable

            Dim SQLQuery As String = String.Empty


            'Reservierung
            tempOberbaugruppen = New DataTable
            SQLQuery = String.Empty
            ' Single quotes are doubled to keep the order number inside the SQL literal. Only the
            ' first matching row is used. With no row, Liefertermin stays Date.MinValue and the
            ' article number stays empty.
            SQLQuery = "SELECT * FROM Reservierungen WHERE Auftragsnummer='" & Replace(_Auftragsnummer, "'", "''") & "' AND Auftragsposition=" & _Auftragsposition.ToString & " AND Position=0 AND Ebene=1"
            DBSRead(tempOberbaugruppen, SQLQuery)
            If tempOberbaugruppen.Rows.Count > 0 Then
                LiefertermienAuftrag = NINT(tempOberbaugruppen.Rows(0)("Liefertermin"))
                ArtikelnummerAuftrag = NINS(tempOberbaugruppen.Rows(0)("Artikelnummer"))
            End If


            Dim KommissionierplanReport As DataSet = New DataSet
            ' Copy gives a separate DataSet, so the columns added below do not change
            ' _Kommissionsplan. The New DataSet created just above is replaced.
            KommissionierplanReport = _Kommissionsplan.Copy

            KommissionierplanReport.DataSetName = "Kommissionsplan"
            KommissionierplanReport.Tables(0).Columns.Add("KommplanNr")
            KommissionierplanReport.Tables(0).Columns.Add("Auftrag_ArtNr")
            KommissionierplanReport.Tables(0).Columns.Add("Liefertermin", GetType(Date))
            KommissionierplanReport.Tables(0).Columns.Add("Oberbaugruppe_Bezeichnung1")
            KommissionierplanReport.Tables(0).Columns.Add("Oberbaugruppe_Bezeichnung2")

            For Each tmpKommission As DataRow In KommissionierplanReport.Tables(0).Rows
                ' For example, plan number 12 and version 3 give "KP-12-3". The same value goes on
                ' every row.
                tmpKommission("KommplanNr") = "KP-" & _Kommissionsplan_Nr & "-" & _Kommissionsplan_Version
                tmpKommission("Auftrag_ArtNr") = ArtikelnummerAuftrag
                tmpKommission("Liefertermin") = LiefertermienAuftrag

                ' Each assembly is looked up in the cache first, keyed by its article number. The
                ' ContainsKey check also keeps the later Add calls from hitting a duplicate key.
                If Oberbaugruppen_Bezeichnung1.ContainsKey(NINS(tmpKommission("Oberbaugruppe"))) Then
                    tmpKommission("Oberbaugruppe_Bezeichnung1") = Oberbaugruppen_Bezeichnung1(NINS(tmpKommission("Oberbaugruppe")))
                    tmpKommission("Oberbaugruppe_Bezeichnung2") = Oberbaugruppen_Bezeichnung2(NINS(tmpKommission("Oberbaugruppe")))
                Else
                    SQLQuery = "SELECT * FROM Artikelstamm WHERE Artikelnummer='" & Replace(NINS(tmpKommission("Oberbaugruppe")), "'", "''") & "'"
                    DBSRead(tempOberbaugruppen, SQLQuery)
                    ' When Artikelstamm has no row, nothing is cached. Later rows with that
                    ' assembly query again, and their description columns stay unset.
                    If tempOberbaugruppen.Rows.Count > 0 Then
                        Oberbaugruppen_Bezeichnung1.Add(NINS(tmpKommission("Oberbaugruppe")), NINS(tempOberbaugruppen.Rows(0)("Bezeichnung1")))
                        Oberbaugruppen_Bezeichnung2.Add(NINS(tmpKommission("Oberbaugruppe")), NINS(tempOberbaugruppen.Rows(0)("Bezeichnung2")))
                        tmpKommission("Oberbaugruppe_Bezeichnung1") = NINS(tempOberbaugruppen.Rows(0)("Bezeichnung1"))
                        tmpKommission("Oberbaugruppe_Bezeichnung2") = NINS(tempOberbaugruppen.Rows(0)("Bezeichnung2"))
                    End If
                End If


            Next

            ' When Designer is False, the viewer opens if the layout file exists. Otherwise the
            ' designer opens so that a layout can be created. When Designer is True, the designer
            ' always opens.
            Select Case Designer
                Case False
                    ' The layout is looked for as RepxName plus ".repx" in the application's
                    ' startup folder.
                    If My.Computer.FileSystem.FileExists(Application.StartupPath & "\" & RepxName & ".repx") Then
                        Formulargenerator.Report.ShowDialog(KommissionierplanReport, RepxName)
                    Else
                        Formulargenerator.Designer.ShowDialog(KommissionierplanReport, RepxName)
                    End If
                Case LogPrintInRepx
                    Formulargenerator.Designer.ShowDialog(KommissionierplanReport, RepxName)
            End Select
        Catch ex As Exception
            WriteErrorLog(ex,,True)
        End Try
    End Sub

#End Region

    Private Sub btnDruckenAlles_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnDruckenAlles.ItemClick
        Try
            ' The Designer checkbox decides whether the report designer opens instead of the
            ' viewer.
            Drucke_alles(ckDesigner.Checked)
        Catch ex As Exception
            WriteErrorLog(ex,,True)
        End Try
    End Sub
End Class
