' Stand-in for DevExpress DevExpress.XtraEditors.Controls (the control suite cannot be had here): editors, repository items and their item collections.
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports System.Collections.Specialized
Imports System.IO
Imports DevExpress.Data
Imports DevExpress.LookAndFeel
Imports DevExpress.Skins
Imports DevExpress.UserSkins
Imports DevExpress.Utils
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Mask
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Card
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraLayout
Imports DevExpress.XtraNavBar
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraTab
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Columns
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraTreeList.StyleFormatConditions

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
