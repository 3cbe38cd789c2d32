Imports DevExpress.XtraEditors.Controls

''' <summary>
''' Eigene Eingabeaufforderung von ValdaTro: zeigt den Text mit einem Eingabefeld (vorbelegt mit
''' DefaultResponse) und gibt bei OK die Eingabe zurück, bei Abbrechen Nothing.
''' </summary>
Public Class InputBox

    Public Enum InputBoxIcon
        None = 0
        Asterisk = 64
    End Enum

    ''' <summary>Textfarbe; der Name ist der Farbname (Color.FromName).</summary>
    Public Enum Colors
        Black = 0
    End Enum

    Public Shared Function Show(Prompt As String, Title As String, DefaultResponse As String, Optional Icon As InputBoxIcon = InputBoxIcon.None, Optional TextAlign As ContentAlignment = ContentAlignment.MiddleLeft, Optional TextFont As Font = Nothing, Optional ForeColor As Colors = Colors.Black, Optional BackColor As Object = Nothing, Optional ButtonFont As Font = Nothing, Optional Border As BorderStyles = BorderStyles.Default, Optional Width As Integer = 0, Optional Height As Integer = 0, Optional PasswordChar As Char = Nothing, Optional MaxLength As Integer = 0) As String
        Using frm As New DialogForm(Prompt, Title, MessageBoxButtons.OKCancel, If(Icon = InputBoxIcon.Asterisk, SystemIcons.Asterisk, Nothing), TextAlign, TextFont, ForeColor.ToString, BackColor, ButtonFont, Width, Height)
            frm.Eingabe.Text = If(DefaultResponse, "")
            frm.Eingabe.Visible = True
            If PasswordChar <> Nothing Then frm.Eingabe.PasswordChar = PasswordChar
            If MaxLength > 0 Then frm.Eingabe.MaxLength = MaxLength
            frm.ActiveControl = frm.Eingabe
            If frm.ShowDialog() = DialogResult.OK Then Return frm.Eingabe.Text
            Return Nothing
        End Using
    End Function

End Class
