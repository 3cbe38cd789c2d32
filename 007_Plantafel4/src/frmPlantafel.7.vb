' Manages the FTP settings panel of the planning form and its success notice. Saving writes
' server, port, user, password, path, fingerprint and the use flag to an FTP section of an INI
' file named after the product in the startup folder, then hides the panel. A checkbox turns the
' input fields on or off together, and the path field is normalised when it is validated. The
' success notice stamps date and time when shown and closes itself after a countdown that the
' timer handler and the visibility handler drive through the shared Ticks counter. Every handler
' here logs exceptions to ERROR.LOG instead of passing them on.
Imports PelveNo
Imports BAU_VB4
Imports EVVOVIA
Imports Universal4

Partial Public Class frmPlantafel
    Inherits DevExpress.XtraEditors.XtraForm

    Private Sub lblSpeichern_Click(sender As Object, e As EventArgs)
        Try
            INIWrite(Application.StartupPath & "\" & My.Application.Info.ProductName & ".ini", "FTP", "Pfad", tePfad.EditValue, TextEncodings.Default, True, False)
            ' Only the password goes through Kennwort.Verschlüsseln before it is written. The
            ' other values are stored as the editors hold them.
            INIWrite(Application.StartupPath & "\" & My.Application.Info.ProductName & ".ini", "FTP", "Kennwort", Kennwort.Verschlüsseln(NINS(teKennwort.EditValue, "", ""), ""), TextEncodings.Default, True, False)
            INIWrite(Application.StartupPath & "\" & My.Application.Info.ProductName & ".ini", "FTP", "Benutzer", teBenutzer.EditValue, TextEncodings.Default, True, False)
            INIWrite(Application.StartupPath & "\" & My.Application.Info.ProductName & ".ini", "FTP", "Port", sePort.EditValue, TextEncodings.Default, True, False)
            INIWrite(Application.StartupPath & "\" & My.Application.Info.ProductName & ".ini", "FTP", "Server", teServer.EditValue, TextEncodings.Default, True, False)
            INIWrite(Application.StartupPath & "\" & My.Application.Info.ProductName & ".ini", "FTP", "Fingerprint", teFingerprint.EditValue, TextEncodings.Default, True, False)
            INIWrite(Application.StartupPath & "\" & My.Application.Info.ProductName & ".ini", "FTP", "Verwenden", ceVerwenden.EditValue, TextEncodings.Default, True, False)
            ' The panel is hidden only after all seven writes finish. If one throws, the error is
            ' logged and the panel stays open.
            groupFTP.Visible = False
        Catch ex As Exception
            WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
        End Try
    End Sub

    Private Sub lblHelp_Click(sender As Object, e As EventArgs) Handles lblHelp.Click
        Try
            Process.Start("www.vendor.example/Download/Plantafel/FtpLf.pdf")
        Catch ex As Exception
            WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
        End Try
    End Sub

    Private Sub ceVerwenden_CheckedChanged(sender As Object, e As EventArgs)
        Try
            ' One checkbox state drives all six fields. Unchecking greys them out but keeps their
            ' contents.
            teServer.Enabled = ceVerwenden.Checked
            sePort.Enabled = ceVerwenden.Checked
            teBenutzer.Enabled = ceVerwenden.Checked
            teKennwort.Enabled = ceVerwenden.Checked
            tePfad.Enabled = ceVerwenden.Checked
            teFingerprint.Enabled = ceVerwenden.Checked
        Catch ex As Exception
            WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
        End Try
    End Sub

    Private Sub gcPlantafel_Resize(sender As Object, e As EventArgs)
        Try
            ' The x position is fixed at 239. The panel's bottom edge stays 21 pixels above the
            ' grid's bottom edge, so a grid height of 500 and a panel height of 200 give a top of
            ' 279.
            groupFTP.Location = New Point(239, gcPlantafel.Height - 21 - groupFTP.Height)
            ' This lines up the bottom-right corner of the success notice with the bottom-right
            ' corner of the FTP panel.
            groupFtpSuccess.Location = New Point(groupFTP.Left + groupFTP.Width - groupFtpSuccess.Width, groupFTP.Top + groupFTP.Height - groupFtpSuccess.Height)
        Catch ex As Exception
            WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
        End Try
    End Sub

    Private Sub tePfad_Validated(sender As Object, e As EventArgs)
        Try
            ' Trimming comes first so the slash checks see the real first and last characters. For
            ' example, "  daten/ " becomes "daten/", then "/daten/", then "/daten".
            tePfad.Text = tePfad.Text.Trim()

            If Not tePfad.Text.StartsWith("/") Then
                tePfad.Text = tePfad.Text.Insert(0, "/")
            End If

            ' The length check keeps a lone "/" as the root, and empty input ends up as "/". Only
            ' one trailing slash is removed, so "/a//" becomes "/a/".
            If tePfad.Text.Length > 1 AndAlso tePfad.Text.EndsWith("/") Then
                tePfad.Text = tePfad.Text.Remove(tePfad.Text.LastIndexOf("/"))
            End If
        Catch ex As Exception
            WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
        End Try
    End Sub

    Private Sub lblCloseFtpSuccess_Click(sender As Object, e As EventArgs)
        Try
            groupFtpSuccess.Visible = False
        Catch ex As Exception
            WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
        End Try
    End Sub

    Private Sub groupFtpSuccess_VisibleChanged(sender As Object, e As EventArgs)
        Try
            If groupFtpSuccess.Visible = True Then
                ' Showing the notice again while the countdown is running does not reset the
                ' timestamp or the counter.
                If Not timerClose.Enabled = True Then
                    'Datum und Uhrzeit
                    lblDatum.Text = Now.ToShortDateString()
                    lblUhrzeit.Text = Now.ToLongTimeString()

                    'Counter
                    Ticks = 10
                    lblCount.Text = Ticks.ToString

                    'Timer
                    timerClose.Enabled = True
                End If
            Else
                ' Hiding the notice, whether through the close label or the timer, stops the
                ' timer, so the next showing starts a fresh countdown from 10.
                timerClose.Enabled = False
            End If
        Catch ex As Exception
            WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
        End Try
    End Sub

    Private Sub timerClose_Tick(sender As Object, e As EventArgs) Handles timerClose.Tick
        Try
            Ticks -= 1

            ' Ticks starts at 10, so the tenth tick brings it to 0. Hiding the notice then
            ' disables the timer through VisibleChanged.
            If Ticks <= 0 Then
                groupFtpSuccess.Visible = False
            Else
                lblCount.Text = Ticks.ToString
            End If
        Catch ex As Exception
            WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
        End Try
    End Sub

End Class
