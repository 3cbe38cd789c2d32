' Stand-in for DevExpress DevExpress.XtraBars (the control suite cannot be had here): bar items and links.
' Every link of an item is shown as a ToolStripItem (button, menu item, label, drop-down, hosted editor);
' a click on it, or PerformClick(), raises ItemClick on the item and on its BarManager.
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository

Namespace DevExpress.XtraBars

Public Class BarItem
    Inherits System.ComponentModel.Component

    Private _Caption As String
    Private _Enabled As Boolean = True
    Private _Hint As String
    Private _Glyph As Image

    ''' <summary>The ToolStripItems showing this item's links.</summary>
    Friend ReadOnly Ansichten As New List(Of ToolStripItem)

    Public Property Id As Integer
    Public Property Name As String
    Public Property Manager As BarManager
    Public Event ItemClick As ItemClickEventHandler
    Public ReadOnly Property ImageOptions As New BarItemImageOptions
    Public Property PaintStyle As BarItemPaintStyle
    Public Property ItemShortcut As BarShortcut
    Public Property Description As String

    Public Property Caption As String
        Get
            Return _Caption
        End Get
        Set(value As String)
            _Caption = value
            Aktualisieren()
        End Set
    End Property
    Public Property Enabled As Boolean
        Get
            Return _Enabled
        End Get
        Set(value As Boolean)
            _Enabled = value
            Aktualisieren()
        End Set
    End Property
    Public Property Hint As String
        Get
            Return _Hint
        End Get
        Set(value As String)
            _Hint = value
            Aktualisieren()
        End Set
    End Property
    Public Property Glyph As Image
        Get
            Return _Glyph
        End Get
        Set(value As Image)
            _Glyph = value
            Aktualisieren()
        End Set
    End Property

    ''' <summary>Repaints the item's links at once (captions changed during a long run).</summary>
    Public Sub Refresh()
        Aktualisieren()
        For Each v As ToolStripItem In Ansichten
            If v.Owner IsNot Nothing Then v.Owner.Refresh()
        Next
    End Sub

    ''' <summary>Clicks the item as a user would: nothing happens while it is disabled.</summary>
    Public Sub PerformClick()
        ' Clicks on the item's views pass through here, so a disabled item raises no ItemClick
        ' from them either.
        If Enabled Then OnClick()
    End Sub

    Protected Overridable Sub OnClick()
        Dim e As New ItemClickEventArgs(Me)
        RaiseEvent ItemClick(Me, e)
        If Manager IsNot Nothing Then Manager.OnItemClick(e)
    End Sub

    Friend ReadOnly Property Unterdrueckt As Boolean
        Get
            ' With no manager, or while the manager initialises, Checked and EditValue change
            ' without raising their events.
            Return Manager Is Nothing OrElse Manager.IsInitializing
        End Get
    End Property

#Region "Ansichten"
    Friend Overridable Function NeueAnsichten(imMenue As Boolean) As ToolStripItem()
        Dim v As ToolStripItem
        If imMenue Then
            ' Only menu views show the shortcut, as text from KeysConverter.
            v = New ToolStripMenuItem() With {.ShortcutKeyDisplayString = If(ItemShortcut Is Nothing, Nothing, New KeysConverter().ConvertToString(ItemShortcut.Key))}
        Else
            v = New ToolStripButton()
        End If
        AddHandler v.Click, Sub() PerformClick()
        Return {Melde(v)}
    End Function

    Friend Function Melde(v As ToolStripItem) As ToolStripItem
        v.Name = Name
        Ansichten.Add(v)
        Aktualisieren(v)
        Return v
    End Function

    Protected Sub Aktualisieren()
        For Each v As ToolStripItem In Ansichten
            Aktualisieren(v)
        Next
    End Sub

    Friend Overridable Sub Aktualisieren(v As ToolStripItem)
        v.Enabled = Enabled
        If TypeOf v Is ToolStripControlHost Then Return
        v.Text = Caption
        If Not String.IsNullOrEmpty(Hint) Then v.ToolTipText = Hint
        Dim bild As Image = If(Glyph, ImageOptions.Image)
        v.Image = bild
        ' Only the item's PaintStyle decides here, not the link's as in DevExpress. An item
        ' without an image shows text only.
        v.DisplayStyle = If(bild Is Nothing OrElse PaintStyle = BarItemPaintStyle.Caption, ToolStripItemDisplayStyle.Text, ToolStripItemDisplayStyle.ImageAndText)
    End Sub
#End Region

End Class

Public Class BarButtonItem
    Inherits BarItem
    Public Sub New()
    End Sub
End Class

Public Class BarBaseButtonItem
    Inherits BarButtonItem
End Class

Public Class BarCheckItem
    Inherits BarBaseButtonItem
    Private _Checked As Boolean
    Public Sub New()
    End Sub
    Public Property BindableChecked As Boolean
        Get
            Return Checked
        End Get
        Set(value As Boolean)
            Checked = value
        End Set
    End Property
    Public Event CheckedChanged As ItemClickEventHandler

    ''' <summary>Raises CheckedChanged on every change, except while the manager is initialising.</summary>
    Public Property Checked As Boolean
        Get
            Return _Checked
        End Get
        Set(value As Boolean)
            If _Checked = value Then Return
            _Checked = value
            Aktualisieren()
            If Not Unterdrueckt Then RaiseEvent CheckedChanged(Me, New ItemClickEventArgs(Me))
        End Set
    End Property

    Protected Overrides Sub OnClick()
        ' Toggling first means CheckedChanged fires before ItemClick, and both see the new state.
        Checked = Not Checked
        MyBase.OnClick()
    End Sub

    Friend Overrides Sub Aktualisieren(v As ToolStripItem)
        MyBase.Aktualisieren(v)
        If TypeOf v Is ToolStripButton Then DirectCast(v, ToolStripButton).Checked = Checked
        If TypeOf v Is ToolStripMenuItem Then DirectCast(v, ToolStripMenuItem).Checked = Checked
    End Sub
End Class

Public Class BarStaticItem
    Inherits BarItem
    Public Sub New()
    End Sub
    Friend Overrides Function NeueAnsichten(imMenue As Boolean) As ToolStripItem()
        ' A label gets no click handler, so user clicks on it raise no ItemClick.
        Return {Melde(New ToolStripLabel())}
    End Function
End Class

Public Class BarSubItem
    Inherits BarItem
    Public Sub New()
    End Sub
    Public ReadOnly Property LinksPersistInfo As New LinksInfo
    Friend Overrides Function NeueAnsichten(imMenue As Boolean) As ToolStripItem()
        Dim v As ToolStripDropDownItem = If(imMenue, CType(New ToolStripMenuItem(), ToolStripDropDownItem), New ToolStripDropDownButton())
        ' Without a manager, the drop-down stays empty.
        If Manager IsNot Nothing Then Manager.ErzeugeAnsichten(v.DropDownItems, LinksPersistInfo, True)
        Return {Melde(v)}
    End Function
End Class

Public Class BarEditItem
    Inherits BarItem
    Private _EditValue As Object
    Private _Zeigt As Boolean
    Public Sub New()
    End Sub
    Public Property Edit As RepositoryItem
    Public Event EditValueChanged As EventHandler
    Public Property EditWidth As Integer
    Public Property EditHeight As Integer

    ''' <summary>Value of the embedded editor; a change, by code or by the user, raises EditValueChanged.</summary>
    Public Property EditValue As Object
        Get
            Return _EditValue
        End Get
        Set(value As Object)
            If Object.Equals(_EditValue, value) Then Return
            _EditValue = value
            Aktualisieren()
            If Not Unterdrueckt Then RaiseEvent EditValueChanged(Me, EventArgs.Empty)
        End Set
    End Property

#Region "Editor"
    Friend Overrides Function NeueAnsichten(imMenue As Boolean) As ToolStripItem()
        Dim c As Control = NeuerEditor()
        ' The width is also the editor's minimum, as Mono's strip layout asks the control for its size.
        c.MinimumSize = New Size(If(TypeOf c Is FlowLayoutPanel, c.Width, If(EditWidth > 0, EditWidth, 100)), 0)
        Dim host As New ToolStripControlHost(c) With {.AutoSize = False, .Size = New Size(c.MinimumSize.Width, c.Height)}
        ' Mono disposes the hosted control from the host's finalizer, off the UI thread: no finalizer.
        GC.SuppressFinalize(host)
        ' A label for the caption comes before the editor. It is hidden while Caption is empty.
        Return {Melde(New ToolStripLabel()), Melde(host)}
    End Function

    Private Function NeuerEditor() As Control
        Dim c As Control
        If TypeOf Edit Is RepositoryItemRadioGroup Then
            Dim p As New FlowLayoutPanel() With {.WrapContents = False, .Padding = Padding.Empty, .Size = New Size(4, 22)}
            For Each ri As RadioGroupItem In DirectCast(Edit, RepositoryItemRadioGroup).Items
                Dim rb As New RadioButton() With {.Text = ri.Description, .Tag = ri.Value, .AutoSize = True}
                AddHandler rb.CheckedChanged, Sub() If rb.Checked AndAlso Not _Zeigt Then EditValue = rb.Tag
                p.Controls.Add(rb)
                rb.Margin = New Padding(2, 0, 2, 0)
                p.Width += rb.PreferredSize.Width + 16
            Next
            c = p
        ElseIf TypeOf Edit Is RepositoryItemDateEdit Then
            Dim d As New DateTimePicker() With {.Format = DateTimePickerFormat.Short}
            AddHandler d.ValueChanged, Sub() If Not _Zeigt Then EditValue = d.Value.Date
            c = d
        ElseIf TypeOf Edit Is RepositoryItemComboBox Then
            Dim cb As New ComboBox()
            ' The list is refilled each time it opens, so later changes to the repository item's
            ' Items show up.
            AddHandler cb.DropDown, Sub()
                                        cb.Items.Clear()
                                        For Each o As Object In DirectCast(Edit, RepositoryItemComboBox).Items
                                            cb.Items.Add(o)
                                        Next
                                    End Sub
            AddHandler cb.TextChanged, Sub() If Not _Zeigt Then EditValue = If(cb.SelectedIndex >= 0, cb.SelectedItem, cb.Text)
            c = cb
        ElseIf TypeOf Edit Is RepositoryItemBaseProgressBar Then
            Dim pb As New ProgressBar()
            If TypeOf Edit Is RepositoryItemMarqueeProgressBar Then pb.Style = ProgressBarStyle.Marquee
            If TypeOf Edit Is RepositoryItemProgressBar Then pb.Maximum = Math.Max(1, DirectCast(Edit, RepositoryItemProgressBar).Maximum)
            c = pb
        ElseIf TypeOf Edit Is RepositoryItemCheckEdit Then
            Dim ck As New CheckBox() With {.Text = DirectCast(Edit, RepositoryItemCheckEdit).Caption}
            AddHandler ck.CheckedChanged, Sub() If Not _Zeigt Then EditValue = If(ck.Checked, DirectCast(Edit, RepositoryItemCheckEdit).ValueChecked, DirectCast(Edit, RepositoryItemCheckEdit).ValueUnchecked)
            c = ck
        Else
            Dim tb As New TextBox()
            AddHandler tb.TextChanged, Sub() If Not _Zeigt Then EditValue = tb.Text
            c = tb
        End If
        Return c
    End Function

    ''' <summary>Shows the caption in the label and EditValue in the hosted editor.</summary>
    Friend Overrides Sub Aktualisieren(v As ToolStripItem)
        If Not TypeOf v Is ToolStripControlHost Then
            MyBase.Aktualisieren(v)
            v.Available = Not String.IsNullOrEmpty(Caption)
            Return
        End If
        v.Enabled = Enabled
        Dim c As Control = DirectCast(v, ToolStripControlHost).Control
        ' While this flag is set, the controls' change handlers do not write back, so showing a
        ' value neither loops nor raises EditValueChanged again.
        _Zeigt = True
        Try
            If TypeOf c Is FlowLayoutPanel Then
                For Each rb As RadioButton In c.Controls
                    rb.Checked = Object.Equals(rb.Tag, _EditValue)
                Next
            ElseIf TypeOf c Is DateTimePicker Then
                If TypeOf _EditValue Is Date Then DirectCast(c, DateTimePicker).Value = CDate(_EditValue)
            ElseIf TypeOf c Is ProgressBar Then
                Dim pb As ProgressBar = DirectCast(c, ProgressBar)
                ' Example: with Maximum 100 and EditValue 150, the bar shows 100.
                If pb.Style <> ProgressBarStyle.Marquee AndAlso IsNumeric(_EditValue) Then pb.Value = Math.Max(pb.Minimum, Math.Min(pb.Maximum, CInt(_EditValue)))
            ElseIf TypeOf c Is CheckBox Then
                Dim ri As RepositoryItemCheckEdit = DirectCast(Edit, RepositoryItemCheckEdit)
                DirectCast(c, CheckBox).Checked = Object.Equals(_EditValue, ri.ValueChecked) OrElse (TypeOf _EditValue Is Boolean AndAlso CBool(_EditValue))
            Else
                c.Text = If(_EditValue Is Nothing OrElse IsDBNull(_EditValue), "", Convert.ToString(_EditValue))
            End If
        Catch ex As Exception
        Finally
            _Zeigt = False
        End Try
    End Sub
#End Region

End Class

Public Class BarItemImageOptions
    Public Property Image As Image
End Class

Public Class BarShortcut
    Public Sub New(key As Keys)
        Me.Key = key
    End Sub
    Public ReadOnly Property Key As Keys
End Class

Public Class ItemClickEventArgs
    Inherits System.EventArgs
    Public Sub New(item As BarItem)
        Me.Item = item
    End Sub
    Public Property Item As BarItem
End Class

Public Class LinkPersistInfo
    Public Sub New(item As BarItem)
        Me.Item = item
    End Sub
    Public Sub New(item As BarItem, beginGroup As Boolean)
        Me.Item = item
        Me.BeginGroup = beginGroup
    End Sub
    Public Sub New(userDefine As BarLinkUserDefines, item As BarItem, paintStyle As BarItemPaintStyle)
        Me.Item = item
        Me.PaintStyle = paintStyle
    End Sub
    ''' <summary>
    ''' Only the item, group start, visibility and paint style are kept. Key tips, width and image
    ''' are ignored in this stub.
    ''' </summary>
    Public Sub New(userDefine As BarLinkUserDefines, item As BarItem, keyTip As String, beginGroup As Boolean, visible As Boolean, mostRecentlyUsed As Boolean, width As Integer, image As Object, paintStyle As BarItemPaintStyle, Optional itemKeyTip As String = "", Optional dropDownKeyTip As String = "")
        Me.Item = item
        Me.BeginGroup = beginGroup
        Me.Visible = visible
        Me.PaintStyle = paintStyle
    End Sub
    Public Property Item As BarItem
    Public Property BeginGroup As Boolean
    Public Property Visible As Boolean = True
    Public Property PaintStyle As BarItemPaintStyle = BarItemPaintStyle.Standard
End Class

Public Class LinksInfo
    Inherits DXCollection(Of LinkPersistInfo)
End Class

Public Enum BarItemPaintStyle
    Standard
    Caption
    CaptionInMenu
    CaptionGlyph
End Enum

Public Enum BarLinkUserDefines
    None
    PaintStyle
    KeyTip
End Enum

Public Delegate Sub ItemClickEventHandler(sender As Object, e As ItemClickEventArgs)

End Namespace
