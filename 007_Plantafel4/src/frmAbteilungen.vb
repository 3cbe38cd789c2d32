' Lets the user pick which distinct production-step names from Fertigungsschritte_Neu are ticked,
' and stores the choice as one comma-separated value under section "Fehlteilliste", key
' "Abteilungen". On load, each name from the database is checked when its upper-cased form appears
' in the saved list. Saving rebuilds that value from the checked items. Errors in either handler
' go to ERROR.LOG instead of being raised.
Imports ValdaTro
Imports EVVOVIA
Imports BAU_Layout4
Imports PelveNo.DevExAddOns4
Imports System.Linq
Imports DevExpress.XtraEditors.Controls
Imports Universal4

Public Class frmAbteilungen

    Private Sub frmAbteilungen_Load(sender As Object, e As EventArgs) Handles Me.Load

        Try

            Dim mySQL As String = "SELECT DISTINCT FS_Bezeichnung FROM Fertigungsschritte_Neu WHERE NOT IsNull(FS_Bezeichnung,'')='' ORDER BY FS_Bezeichnung"
            Dim dt As DataTable = Nothing
            ' Both the saved entries and the row values are upper-cased, so matching ignores case:
            ' "lack,Montage" matches rows "Lack" and "MONTAGE". Split keeps spaces, so " Montage"
            ' would not match.
            Dim lstGespeichert As New List(Of String)(NINS(INISRead("Fehlteilliste", "Abteilungen", String.Empty, TextEncodings.unicode, True, False), "", "").ToUpper.Split(","c))

            Call DBSRead(dt, mySQL, Nothing, False, True)

            For i As Integer = 0 To dt.Rows.Count - 1

                If lstGespeichert.Contains(NINS(dt.Rows(i).Item("FS_Bezeichnung"), "", "").ToUpper) Then
                    lstAbteilungen.Items.Add(NINS(dt.Rows(i).Item("FS_Bezeichnung"), "", ""), True)
                Else
                    lstAbteilungen.Items.Add(NINS(dt.Rows(i).Item("FS_Bezeichnung"), "", ""), False)
                End If

            Next

        Catch ex As Exception
            WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
        End Try

    End Sub

    Private Sub btnSpeichern_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnSpeichern.ItemClick

        Try
            Dim outx As String = String.Empty
            Dim count As Integer = 0

            For i As Integer = 0 To lstAbteilungen.ItemCount - 1
                If lstAbteilungen.Items(i).CheckState = CheckState.Checked Then
                    outx = outx & "," & NINS(CType(lstAbteilungen.Items(i), ListBoxItem).Value, "", "")
                    count += 1
                End If
            Next

            If outx.StartsWith(",") Then outx = outx.Substring(1)

            If INISWrite("Fehlteilliste", "Abteilungen", outx, TextEncodings.unicode, True, False) Then
            End If

        Catch ex As Exception
            WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
        End Try


    End Sub

    Private Sub btnSchließen_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnSchließen.ItemClick
        Me.Close()
    End Sub

End Class
