' Lets the user view and change the path to ppp.exe, kept under section PPP, key Pfad, in an INI
' file named after the product beside the executable. The constructor loads it, the browse button
' replaces it, and saving writes it back, with the dialog result telling the caller whether it was
' saved.
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraBars
Imports Universal4

Public Class frmPPPSettings
    Inherits DevExpress.XtraEditors.XtraForm

    Public Sub New()

        Me.InitializeComponent()
        btnPPPPfad.Text = Universal4.Database.NINS(Universal4.FileIO.INIRead(Application.StartupPath & "\" & My.Application.Info.ProductName & ".ini", "PPP", "Pfad", "", Universal4.FileIO.TextEncodings.Default, True, False), "", "")
        ' Starts as Abort so that closing the form any other way reports that nothing was saved.
        Me.DialogResult = DialogResult.Abort
    End Sub

    Private Sub btnSpeichern_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnSpeichern.ItemClick
        Try
            Universal4.FileIO.INIWrite(Application.StartupPath & "\" & My.Application.Info.ProductName & ".ini", "PPP", "Pfad", btnPPPPfad.Text, Universal4.FileIO.TextEncodings.Default, True, False)
            ' Setting OK on a modal form also closes it; if the write throws, this is skipped and
            ' the form stays open with Abort.
            Me.DialogResult = Windows.Forms.DialogResult.OK

        Catch ex As Exception
            Universal4.FileIO.WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
        End Try
    End Sub

    Private Sub btnPPPPfad_ButtonClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles btnPPPPfad.ButtonClick
        Try
            Dim FD As New OpenFileDialog
            With FD
                .Title = "Produktionsplan Pflegen"
                .DefaultExt = "exe"
                .FileName = "ppp.exe"
                ' The filter accepts only files named exactly ppp.exe.
                .Filter = "ppp.exe|ppp.exe"
                .RestoreDirectory = True
                If .ShowDialog() = Windows.Forms.DialogResult.OK Then

                    btnPPPPfad.Text = .FileName
                End If
            End With
        Catch ex As Exception
            Universal4.FileIO.WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
        End Try
    End Sub

    Private Sub btnSchließen_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnSchließen.ItemClick
        Try
            Me.DialogResult = Windows.Forms.DialogResult.Abort
            Me.Close()

        Catch ex As Exception
            Universal4.FileIO.WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
        End Try
    End Sub
End Class
