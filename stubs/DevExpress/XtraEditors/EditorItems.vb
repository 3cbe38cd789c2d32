' Stand-in for DevExpress DevExpress.XtraEditors.Controls (the control suite cannot be had here): editors, repository items and their item collections.

Namespace DevExpress.XtraEditors.Controls

Public Class ButtonPressedEventArgs
    Inherits System.EventArgs
    Public Sub New(button As EditorButton)
        Me.Button = button
    End Sub
    Public ReadOnly Property Button As EditorButton
End Class

Public Class ComboBoxItemCollection
    Inherits DXCollection(Of Object)
End Class

Public Class EditorButton
    Public Sub New()
    End Sub
    Public Sub New(kind As ButtonPredefines)
        Me.Kind = kind
    End Sub
    ''' <summary>
    ''' Only kind, caption, enabled, visible and tag are kept. Width, side, images, shortcut,
    ''' appearances and tooltips are dropped, whereas DevExpress stores them all.
    ''' </summary>
    Public Sub New(kind As ButtonPredefines, caption As String, width As Integer, enabled As Boolean, visible As Boolean, isLeft As Boolean, imageOptions As EditorButtonImageOptions, shortcut As KeyShortcut, appearance As SerializableAppearanceObject, appearanceHovered As SerializableAppearanceObject, appearancePressed As SerializableAppearanceObject, appearanceDisabled As SerializableAppearanceObject, toolTip As String, tag As Object, superTip As Object, toolTipAnchor As ToolTipAnchor)
        Me.Kind = kind
        Me.Caption = caption
        Me.Enabled = enabled
        Me.Visible = visible
        Me.Tag = tag
    End Sub
    Public Property Kind As ButtonPredefines = ButtonPredefines.Ellipsis
    Public Property Caption As String = ""
    Public Property Enabled As Boolean = True
    Public Property Visible As Boolean = True
    Public Property Tag As Object
End Class

Public Class EditorButtonCollection
    Inherits DXCollection(Of EditorButton)
End Class

Public Class EditorButtonImageOptions
    Public Sub New()
    End Sub
End Class

Public Class ImageComboBoxItem
    Public Sub New()
    End Sub
    Public Sub New(description As String, value As Object, imageIndex As Integer)
        Me.Description = description
        Me.Value = value
        Me.ImageIndex = imageIndex
    End Sub
    Public Property Value As Object
    Public Property ImageIndex As Integer = -1
    Public Overrides Function ToString() As String
        Return Description
    End Function
    Public Property Description As String
End Class

Public Class ImageComboBoxItemCollection
    Inherits DXCollection(Of ImageComboBoxItem)
End Class

Public Class ImageListBoxItemImageOptions
    Public Sub New()
    End Sub
    Public Property ImageIndex As Integer
End Class

Public Class RadioGroupItem
    Public Sub New()
    End Sub
    Public Sub New(value As Object, description As String)
        Me.Value = value
        Me.Description = description
    End Sub
    Public Property Value As Object
    Public Property Description As String
End Class

Public Class RadioGroupItemCollection
    Inherits DXCollection(Of RadioGroupItem)
End Class

Public Enum BorderStyles
    [Default]
    Simple
    HotFlat
    NoBorder
End Enum

Public Enum ButtonPredefines
    Ellipsis
    Combo
End Enum

Public Enum ProgressViewStyle
    Solid
End Enum

Public Enum StyleIndeterminate
    Unchecked
End Enum

Public Enum TextEditStyles
    Standard
    DisableTextEditor
End Enum

Public Delegate Sub ButtonPressedEventHandler(sender As Object, e As ButtonPressedEventArgs)

End Namespace
