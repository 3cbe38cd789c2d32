Imports DevExpress.XtraEditors.Controls

''' <summary>
''' Eigene Meldung von ValdaTro: ein kleines Fenster mit dem Text und den Schaltflächen; Show gibt
''' das DialogResult der gedrückten Schaltfläche zurück.
''' </summary>
Public Class MessageBox

    ''' <summary>
    ''' The first Show overload passes no symbol to DialogForm whatever this value is. Symbols come
    ''' only through the Windows Forms overload.
    ''' </summary>
    Public Enum MessageBoxIcon
        None = 0
    End Enum

    ''' <summary>Textfarbe; der Name ist der Farbname (Color.FromName).</summary>
    Public Enum Colors
        ''' <summary>
        ''' ForeColor.ToString yields the member name "Black", which DialogForm hands to
        ''' Color.FromName.
        ''' </summary>
        Black = 0
    End Enum

    ''' <summary>
    ''' Returns the DialogResult of the pressed button. Closing the window another way gives Cancel,
    ''' as for any modal form.
    ''' </summary>
    Public Shared Function Show(Text As String, Caption As String, Buttons As MessageBoxButtons, Icon As MessageBoxIcon, Optional TextAlign As ContentAlignment = ContentAlignment.MiddleLeft, Optional TextFont As Font = Nothing, Optional ForeColor As Colors = Colors.Black, Optional BackColor As Object = Nothing, Optional ButtonFont As Font = Nothing, Optional Border As BorderStyles = BorderStyles.Default, Optional Width As Integer = 0, Optional Height As Integer = 0) As DialogResult
        Using frm As New DialogForm(Text, Caption, Buttons, Nothing, TextAlign, TextFont, ForeColor.ToString, BackColor, ButtonFont, Width, Height)
            ' Using disposes the form after ShowDialog has returned its result.
            Return frm.ShowDialog()
        End Using
    End Function

    ''' <summary>Aufruf mit dem Symbol von Windows Forms (Information, Warnung, Fehler, Frage).</summary>
    Public Shared Function Show(Text As String, Caption As String, Buttons As MessageBoxButtons, Icon As System.Windows.Forms.MessageBoxIcon) As DialogResult
        Dim Symbol As Icon = Nothing
        ' Asterisk, Exclamation and Hand share their values with Information, Warning and Error,
        ' so they reach the same cases. Any other value leaves Symbol as Nothing and the picture
        ' stays hidden.
        Select Case Icon
            Case System.Windows.Forms.MessageBoxIcon.Information : Symbol = SystemIcons.Information
            Case System.Windows.Forms.MessageBoxIcon.Warning : Symbol = SystemIcons.Warning
            Case System.Windows.Forms.MessageBoxIcon.Error : Symbol = SystemIcons.Error
            Case System.Windows.Forms.MessageBoxIcon.Question : Symbol = SystemIcons.Question
        End Select
        Using frm As New DialogForm(Text, Caption, Buttons, Symbol)
            Return frm.ShowDialog()
        End Using
    End Function

End Class

''' <summary>
''' Fenster von MessageBox und InputBox: Symbol, Text, bei InputBox ein Eingabefeld, unten die
''' Schaltflächen. Jede Schaltfläche heißt "btn" &amp; ihr DialogResult (btnOK, btnCancel, btnYes ...).
''' </summary>
Friend Class DialogForm
    Inherits Form

    ''' <summary>
    ''' Friend so that InputBox can fill, show and read the field. It is hidden by default, so a
    ''' plain message has no input field.
    ''' </summary>
    Friend ReadOnly Eingabe As New TextBox With {.Name = "txtEingabe", .Dock = DockStyle.Bottom, .Visible = False}
    Private ReadOnly Meldung As New Label With {.Name = "lblMeldung", .Dock = DockStyle.Fill, .Padding = New Padding(8)}
    Private ReadOnly Bild As New PictureBox With {.Dock = DockStyle.Left, .Width = 48, .SizeMode = PictureBoxSizeMode.CenterImage, .Visible = False}
    ''' <summary>
    ''' With RightToLeft flow, the first button added sits rightmost.
    ''' </summary>
    Private ReadOnly Knöpfe As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 36, .FlowDirection = FlowDirection.RightToLeft}

    Public Sub New(Text As String, Caption As String, Buttons As MessageBoxButtons, Symbol As Icon, Optional TextAlign As ContentAlignment = ContentAlignment.MiddleLeft, Optional TextFont As Font = Nothing, Optional Farbe As String = Nothing, Optional BackColor As Object = Nothing, Optional ButtonFont As Font = Nothing, Optional Width As Integer = 0, Optional Height As Integer = 0)
        Me.Text = If(Caption, "")
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterScreen
        MinimizeBox = False : MaximizeBox = False : ShowInTaskbar = False
        ' A width or height of 0 or less falls back to 380 × 160.
        ClientSize = New Size(If(Width > 0, Width, 380), If(Height > 0, Height, 160))
        Meldung.Text = If(Text, "")
        Meldung.TextAlign = TextAlign
        If TextFont IsNot Nothing Then Meldung.Font = TextFont
        If Not String.IsNullOrEmpty(Farbe) Then Meldung.ForeColor = Color.FromName(Farbe)
        ' An Object so callers may pass Nothing. Anything that is not a Color keeps the default
        ' background.
        If TypeOf BackColor Is Color Then Me.BackColor = DirectCast(BackColor, Color)
        If Symbol IsNot Nothing Then Bild.Image = Symbol.ToBitmap : Bild.Visible = True
        ' Angedockt wird von der letzten zur ersten: die Schaltflächen ganz unten, darüber die
        ' Eingabe, links das Symbol, der Text füllt den Rest.
        Controls.AddRange({Meldung, Bild, Eingabe, Knöpfe})
        Dim Liste As DialogResult()
        Select Case Buttons
            Case MessageBoxButtons.OKCancel : Liste = {DialogResult.OK, DialogResult.Cancel}
            Case MessageBoxButtons.YesNo : Liste = {DialogResult.Yes, DialogResult.No}
            Case MessageBoxButtons.YesNoCancel : Liste = {DialogResult.Yes, DialogResult.No, DialogResult.Cancel}
            Case MessageBoxButtons.RetryCancel : Liste = {DialogResult.Retry, DialogResult.Cancel}
            Case MessageBoxButtons.AbortRetryIgnore : Liste = {DialogResult.Abort, DialogResult.Retry, DialogResult.Ignore}
            ' OK, and any value not listed above, produce a single OK button.
            Case Else : Liste = {DialogResult.OK}
        End Select
        ' Buttons are added from last to first, which with RightToLeft flow puts Liste(0)
        ' leftmost. For example, YesNoCancel reads Ja, Nein, Abbrechen from left to right.
        For i = Liste.Length - 1 To 0 Step -1
            Dim Knopf As New Button With {.Name = "btn" & Liste(i).ToString, .Text = Beschriftung(Liste(i)), .DialogResult = Liste(i)}
            If ButtonFont IsNot Nothing Then Knopf.Font = ButtonFont
            Knöpfe.Controls.Add(Knopf)
            ' The first result in Liste (OK, Yes, Retry or Abort) becomes the Enter button.
            If i = 0 Then AcceptButton = Knopf
            ' Escape maps to Cancel or No. In YesNoCancel the loop meets Cancel first and No
            ' later, so No ends up as CancelButton. AbortRetryIgnore sets none.
            If Liste(i) = DialogResult.Cancel OrElse Liste(i) = DialogResult.No Then CancelButton = Knopf
        Next
    End Sub

    ''' <summary>
    ''' Caption of each button; OK and any result not listed read "OK".
    ''' </summary>
    Private Shared Function Beschriftung(Ergebnis As DialogResult) As String
        Select Case Ergebnis
            Case DialogResult.Cancel : Return "Abbrechen"
            Case DialogResult.Yes : Return "Ja"
            Case DialogResult.No : Return "Nein"
            Case DialogResult.Retry : Return "Wiederholen"
            Case DialogResult.Abort : Return "Abbruch"
            Case DialogResult.Ignore : Return "Ignorieren"
            Case Else : Return "OK"
        End Select
    End Function

End Class
