' Lets the user maintain the statuses stored in table pl_Status through a grid. loadData fills
' dtStatus from the table and binds it to gcStatus. Adding, saving and deleting write straight to
' the database and then reload or refocus the grid. Adding first saves pending edits silently,
' then reloads and focuses the last row. Deleting looks in pl_AuftragsStatus for assignments that
' use the status and removes those too once the user agrees. The message texts are kept in fields
' so the constructor can switch them to English.
Imports Universal4

Public Class frmStatus
    ''' <summary>
    ''' Grid data source. Each loadData call replaces it with a fresh table, so any edit not yet
    ''' written by speichern is dropped at that point.
    ''' </summary>
    Dim dtStatus As DataTable
    ''' <summary>
    ''' German texts are the defaults. Englisch overwrites these fields, so the message boxes read
    ''' the fields rather than literals.
    ''' </summary>
    Dim msgNotDel As String = "Der Status wird bereits verwendet! Beim Löschen des Status gehen diese Zuweisungen verloren." & vbNewLine _
                             & "Wollen Sie den Status wirklich löschen?"
    Dim msgErr As String = "Fehler"
    Dim msgWouDel1 As String = "Wollen Sie wirklich den Status '"
    Dim msgWouDel2 As String = "' löschen?"
    Dim msgDel As String = "Löschen"
    Dim msgWouSav As String = "Wollen Sie getätigte Änderungen speichern?"

    Dim msgSav As String = "Speichern"
    Dim msgSavDone As String = "Speichern erfolgreich!"
    Dim msgSavFail As String = "Speichern fehlgeschlagen!"
    Public Sub New()
        InitializeComponent()
        loadData()

        ' The language value from the Lokalisierung section chooses the texts. 25 switches
        ' captions and messages to English, and 24 keeps the German designer and field texts.
        Select Case NINI(INIRead(Application.StartupPath & "\" & My.Application.Info.ProductName & ".ini", "Lokalisierung", "Sprache", 24, Universal4.FileIO.TextEncodings.Default, True, False), 0, 0)
            Case 24
                'bereits mit UserControls anpassen
            Case 25
                Englisch()
        End Select
    End Sub
    Private Sub Englisch()
        Try
            btnSchließen.Caption = "close"
            btnHinzufügen.Caption = "add"
            btnSpeichern.Caption = "save"
            btnLöschen.Caption = "delete"

            Text = "status administration"
            msgNotDel = "The Status is still in use! If you delete the status you'll delete the matching too." & vbNewLine _
                             & "Would you really delete this satatus?"
            msgErr = "Error"
            msgWouDel1 = "Would you definetly delete these status '"
            msgWouDel2 = "'"
            msgDel = "delete"
            msgWouSav = "Would you like to save the changes?"

            msgSav = "save"
            msgSavDone = "Save complete!"
            msgSavFail = "Save failed!"

        Catch ex As Exception
            Universal4.FileIO.WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
        End Try
    End Sub
    ''' <summary>
    ''' Each toolbar handler only delegates and writes any exception to ERROR.LOG instead of letting
    ''' it reach the caller.
    ''' </summary>
    Private Sub btnHinzufügen_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnHinzufügen.ItemClick
        Try
            hinzufügen()

        Catch ex As Exception
            Universal4.FileIO.WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
        End Try
    End Sub
    Private Sub btnLöschen_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnLöschen.ItemClick
        Try
            löschen()

        Catch ex As Exception
            Universal4.FileIO.WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
        End Try
    End Sub
    Private Sub btnSpeichern_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnSpeichern.ItemClick
        Try
            speichern()

        Catch ex As Exception
            Universal4.FileIO.WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
        End Try
    End Sub
    Private Sub btnSchließen_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnSchließen.ItemClick
        Try
            Me.Close()

        Catch ex As Exception
            Universal4.FileIO.WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
        End Try
    End Sub
    Private Sub loadData()
        Try
            dtStatus = New DataTable
            Dim q As String = String.Empty
            q = "SELECT * FROM pl_Status"
            DBSRead(dtStatus, q, Nothing, False, True)
            If dtStatus IsNot Nothing Then
                If Not dtStatus.Rows.Count < 0 Then
                    gcStatus.DataSource = dtStatus
                End If
            End If
        Catch ex As Exception
            Universal4.FileIO.WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
        End Try
    End Sub

    Private Sub hinzufügen()
        Try
            Dim q As String = String.Empty
            Dim dt_Eintragsanzahl As New DataTable
            Dim noColumn As Boolean = False

            ' The row count tells an empty table from a filled one, because MAX(ID)+1 over no rows
            ' yields NULL rather than a usable ID.
            q = "SELECT COUNT(ID) as Anzahl FROM pl_Status"
            DBSRead(dt_Eintragsanzahl, q, Nothing, False, True)
            If dt_Eintragsanzahl IsNot Nothing Then
                If dt_Eintragsanzahl.Rows.Count > 0 Then
                    If NINI(dt_Eintragsanzahl.Rows(0)("Anzahl"), 0, 0) = 0 Then
                        noColumn = True
                    End If
                End If
            End If

            If noColumn Then
                ' The first status gets ID 0.
                q = "INSERT INTO pl_Status (ID,Status) VALUES (0,'')"
            Else
                ' The new ID is one above the highest. For example, IDs 0, 1 and 4 give 5, so gaps
                ' left by deletions are not reused.
                q = "INSERT INTO pl_Status SELECT MAX(ID)+1,'' FROM pl_Status"
            End If
            DBSExecute(q, Nothing, False, True, Nothing)
            ' Pending grid edits are written without a message before loadData replaces dtStatus;
            ' otherwise they would be lost. The new row is not in dtStatus yet, so it stays as
            ' inserted.
            speichern(False)
            loadData()
            ' Focuses the last row, where the appended status is expected to show.
            gvStatus.FocusedRowHandle = gvStatus.RowCount - 1

        Catch ex As Exception
            Universal4.FileIO.WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
        End Try
    End Sub
    ''' <summary>
    ''' Meldung only controls the success and failure boxes, and hinzufügen passes False. Every row
    ''' of dtStatus is written, changed or not, with one UPDATE per row keyed by ID.
    ''' </summary>
    Private Sub speichern(Optional Meldung As Boolean = True)
        Try
            Dim q As String = String.Empty

            ' Posting the active editor and the current row puts a cell still being edited into
            ' dtStatus before the loop reads it, however many rows the grid has.
            gvStatus.PostEditor()
            gvStatus.UpdateCurrentRow()

            For i As Integer = 0 To dtStatus.Rows.Count - 1
                ' Single quotes are doubled so a text such as O'Neil stays one SQL literal. A
                ' missing ID becomes 0.
                q = "UPDATE pl_Status SET Status = '" & NINS(dtStatus.Rows(i)("Status"), "", "").Replace("'", "''") & "' WHERE ID = " & CStr(NINI(dtStatus.Rows(i)("ID"), 0, 0))
                DBSExecute(q, Nothing, False, True, Nothing)
            Next i

            gvStatus.FocusedRowHandle = gvStatus.RowCount - 1

            If Meldung Then
                DevExpress.XtraEditors.XtraMessageBox.Show(msgSavDone, msgSav, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Catch ex As Exception
            ' Errors are always logged. Rows updated before the failing one stay written, and the
            ' failure box appears only when Meldung is True.
            Universal4.FileIO.WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
            If Meldung Then
                DevExpress.XtraEditors.XtraMessageBox.Show(msgSavFail, msgErr, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End Try
    End Sub
    Private Sub löschen()
        Try
            Dim q As String = String.Empty
            Dim dt_Kalender_auftraege As New DataTable
            Dim id As Integer

            ' ID of the focused row. With an empty grid, the row count check skips every query and
            ' the method only reloads.
            id = NINI(gvStatus.GetRowCellValue(gvStatus.FocusedRowHandle, "ID"), 0, 0)

            If gvStatus.RowCount > 0 Then
                ' Counts the assignments that reference this status to choose which confirmation
                ' to show.
                q = "SELECT COUNT(ID) AS Anzahl FROM pl_AuftragsStatus WHERE StatusID = " & id
                DBSRead(dt_Kalender_auftraege, q, Nothing, False, True)
                If dt_Kalender_auftraege IsNot Nothing Then
                    If dt_Kalender_auftraege.Rows.Count > 0 Then
                        If NINI(dt_Kalender_auftraege.Rows(0)("Anzahl"), 0, 0) > 0 Then
                            If DevExpress.XtraEditors.XtraMessageBox.Show(msgNotDel, msgDel, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.Yes Then
                                ' Assignments are removed before the status itself, so none is
                                ' left referring to a deleted ID.
                                q = "DELETE FROM pl_AuftragsStatus WHERE StatusID = " & id
                                DBSExecute(q, Nothing, False, True, Nothing)
                                q = "DELETE FROM pl_Status WHERE ID = " & id
                                DBSExecute(q, Nothing, False, True, Nothing)
                            End If
                        Else
                            ' For an unused status, the prompt names it by joining msgWouDel1, the
                            ' status text and msgWouDel2.
                            If DevExpress.XtraEditors.XtraMessageBox.Show(msgWouDel1 & NINS(gvStatus.GetRowCellValue(gvStatus.FocusedRowHandle, "Status"), "", "") & msgWouDel2, msgDel, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                                q = "DELETE FROM pl_Status WHERE ID = " & id
                                DBSExecute(q, Nothing, False, True, Nothing)
                            End If
                        End If
                    End If
                End If
            End If
            ' The reload runs whether or not anything was deleted, which also discards unsaved
            ' grid edits.
            loadData()
        Catch ex As Exception
            Universal4.FileIO.WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
        End Try
    End Sub

End Class
