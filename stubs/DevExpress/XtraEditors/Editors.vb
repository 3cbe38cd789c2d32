' Stand-in for DevExpress DevExpress.XtraEditors (the control suite cannot be had here): form, message box and edit controls as plain WinForms controls.
Imports System.ComponentModel
Imports DevExpress.Utils
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository

Namespace DevExpress.XtraEditors

Public Class XtraForm
    Inherits Form
End Class

Public NotInheritable Class XtraMessageBox

    Private Sub New()
    End Sub

    Public Shared Function Show(text As String) As DialogResult
        Return System.Windows.Forms.MessageBox.Show(text)
    End Function

    Public Shared Function Show(text As String, caption As String) As DialogResult
        Return System.Windows.Forms.MessageBox.Show(text, caption)
    End Function

    Public Shared Function Show(text As String, caption As String, buttons As MessageBoxButtons) As DialogResult
        Return System.Windows.Forms.MessageBox.Show(text, caption, buttons)
    End Function

    Public Shared Function Show(text As String, caption As String, buttons As MessageBoxButtons, icon As MessageBoxIcon) As DialogResult
        Return System.Windows.Forms.MessageBox.Show(text, caption, buttons, icon)
    End Function

    Public Shared Function Show(text As String, caption As String, buttons As MessageBoxButtons, icon As MessageBoxIcon, defaultButton As MessageBoxDefaultButton) As DialogResult
        Return System.Windows.Forms.MessageBox.Show(text, caption, buttons, icon, defaultButton)
    End Function

End Class

#Region "Text editors"

Public Class TextEdit
    Inherits TextBox

    Private ReadOnly _properties As RepositoryItemTextEdit
    Private _editValue As Object
    Private _setting As Boolean

    Public Sub New()
        _properties = CreateProperties()
    End Sub

    Protected Overridable Function CreateProperties() As RepositoryItemTextEdit
        Return New RepositoryItemTextEdit()
    End Function

    Public ReadOnly Property Properties As RepositoryItemTextEdit
        Get
            Return _properties
        End Get
    End Property

    Public Property MenuManager As IDXMenuManager
    Public Property ToolTip As String

    Public Overridable Property EditValue As Object
        Get
            Return _editValue
        End Get
        Set(value As Object)
            _editValue = value
            _setting = True
            Try
                Text = If(value Is Nothing OrElse IsDBNull(value), "", Convert.ToString(value))
            Finally
                _setting = False
            End Try
        End Set
    End Property

    Protected Overrides Sub OnTextChanged(e As EventArgs)
        If Not _setting Then _editValue = Text
        MyBase.OnTextChanged(e)
    End Sub

    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()
        ' Properties are copied once, at creation, so changing them afterwards has no effect.
        ' DevExpress applies repository changes at once.
        ApplyProperties()
    End Sub

    ' Carries the designer's repository settings over to the text box.
    Protected Overridable Sub ApplyProperties()
        If _properties.PasswordChar <> ChrW(0) Then PasswordChar = _properties.PasswordChar
        If _properties.MaxLength > 0 Then MaxLength = _properties.MaxLength
        CharacterCasing = _properties.CharacterCasing
        If _properties.ReadOnly Then [ReadOnly] = True
        _properties.Appearance.ApplyTo(Me)
    End Sub

End Class

Public Class ButtonEdit
    Inherits TextEdit

    ''' <summary>
    ''' There is a single button whatever Properties.Buttons holds, and a click reports its first
    ''' entry or a new one. DevExpress shows each button in the collection.
    ''' </summary>
    Protected Friend ReadOnly EditButton As New Button With {.Text = "...", .Dock = DockStyle.Right, .Width = 22, .Cursor = Cursors.Default}

    Public Event ButtonClick As ButtonPressedEventHandler

    Public Sub New()
        Controls.Add(EditButton)
        AddHandler EditButton.Click, AddressOf EditButton_Click
    End Sub

    Protected Overrides Function CreateProperties() As RepositoryItemTextEdit
        Return New RepositoryItemButtonEdit()
    End Function

    Public Shadows ReadOnly Property Properties As RepositoryItemButtonEdit
        Get
            Return DirectCast(MyBase.Properties, RepositoryItemButtonEdit)
        End Get
    End Property

    Private Sub EditButton_Click(sender As Object, e As EventArgs)
        Dim b As EditorButton = If(Properties.Buttons.Count > 0, Properties.Buttons(0), New EditorButton())
        OnButtonClick(New ButtonPressedEventArgs(b))
    End Sub

    Protected Overridable Sub OnButtonClick(e As ButtonPressedEventArgs)
        ' Only this editor's event is raised, not Properties.ButtonClick, whereas DevExpress
        ' raises both.
        RaiseEvent ButtonClick(Me, e)
    End Sub

    Protected Overrides Sub ApplyProperties()
        MyBase.ApplyProperties()
        If Properties.TextEditStyle = TextEditStyles.DisableTextEditor Then [ReadOnly] = True
    End Sub

End Class

Public Class SpinEdit
    Inherits ButtonEdit

    Public Sub New()
        ' With the button hidden there are no spin buttons, and only the Up and Down keys step the
        ' value. DevExpress shows spin buttons.
        EditButton.Visible = False
        MyBase.EditValue = 0D
    End Sub

    Protected Overrides Function CreateProperties() As RepositoryItemTextEdit
        Return New RepositoryItemSpinEdit()
    End Function

    Public Shadows ReadOnly Property Properties As RepositoryItemSpinEdit
        Get
            Return DirectCast(MyBase.Properties, RepositoryItemSpinEdit)
        End Get
    End Property

    Public Overrides Property EditValue As Object
        Get
            Dim d As Decimal
            If Decimal.TryParse(Text, d) Then Return d
            Return 0D
        End Get
        Set(value As Object)
            MyBase.EditValue = value
        End Set
    End Property

    ' Up/Down step the value inside MinValue..MaxValue (no limit while both are 0).
    Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
        If e.KeyCode = Keys.Up OrElse e.KeyCode = Keys.Down Then
            Dim d As Decimal = CDec(EditValue) + If(e.KeyCode = Keys.Up, 1D, -1D)
            If Properties.MinValue <> 0D OrElse Properties.MaxValue <> 0D Then d = Math.Max(Properties.MinValue, Math.Min(Properties.MaxValue, d))
            EditValue = d
            e.Handled = True
        End If
        MyBase.OnKeyDown(e)
    End Sub

End Class

#End Region

#Region "Check box, progress bar, button, label"

Public Class CheckEdit
    Inherits CheckBox

    Public ReadOnly Property Properties As New RepositoryItemCheckEdit
    Public Property MenuManager As IDXMenuManager
    Public Property ToolTip As String

    Public Property EditValue As Object
        Get
            Return If(Checked, Properties.ValueChecked, Properties.ValueUnchecked)
        End Get
        Set(value As Object)
            If value Is Nothing OrElse IsDBNull(value) Then
                Checked = False
            Else
                Checked = Object.Equals(value, Properties.ValueChecked) OrElse String.Equals(Convert.ToString(value), Convert.ToString(Properties.ValueChecked), StringComparison.OrdinalIgnoreCase)
            End If
        End Set
    End Property

    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()
        If String.IsNullOrEmpty(Text) AndAlso Not String.IsNullOrEmpty(Properties.Caption) Then Text = Properties.Caption
        Properties.Appearance.ApplyTo(Me)
    End Sub

End Class

Public Class ProgressBarControl
    Inherits ProgressBar

    Public ReadOnly Property Properties As New RepositoryItemProgressBar

    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()
        Maximum = Properties.Maximum
        ' PercentView and ShowTitle are ignored, so no percentage text is drawn, unlike
        ' DevExpress.
        [Step] = Properties.Step
    End Sub

End Class

Public Class SimpleButton
    Inherits Button

    Public Property ToolTip As String
    Public ReadOnly Property Appearance As New AppearanceObject
    Public ReadOnly Property ImageOptions As New SimpleButtonImageOptions

    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()
        If Image Is Nothing AndAlso ImageOptions.Image IsNot Nothing Then Image = ImageOptions.Image
        Appearance.ApplyTo(Me)
    End Sub

End Class

Public Class LabelControl
    Inherits Label

    Public ReadOnly Property Appearance As New AppearanceObject
    ''' <summary>
    ''' Stored only, so Vertical does not wrap the text and grow the height as it does in
    ''' DevExpress.
    ''' </summary>
    Public Property AutoSizeMode As LabelAutoSizeMode
    Public Shadows Property BorderStyle As BorderStyles
    Public Property ToolTip As String

    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()
        Appearance.ApplyTo(Me)
        If BorderStyle = BorderStyles.Simple OrElse BorderStyle = BorderStyles.HotFlat Then MyBase.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    End Sub

End Class

#End Region

End Namespace
