' Stand-in for DevExpress DevExpress.XtraLayout (the control suite cannot be had here): layout control.

Namespace DevExpress.XtraLayout

Public Class BaseLayoutItem
    Inherits System.ComponentModel.Component
    Implements System.ComponentModel.ISupportInitialize
    Public Property CustomizationFormText As String
    Public Property Name As String
    Public Property Size As Size
    Public Property TextVisible As Boolean
    Public Property Location As Point
    Public Property Text As String
    Public Property TextSize As Size
    Public Overridable Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
    End Sub
    Public Overridable Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
    End Sub
End Class

''' <summary>
''' Unlike the DevExpress LayoutControl, this stub arranges nothing: its items never position, size
''' or parent their controls, and Root stays Nothing until assigned, whereas the real control
''' creates a root group itself.
''' </summary>
Public Class LayoutControl
    Inherits System.Windows.Forms.Control
    Implements System.ComponentModel.ISupportInitialize
    Public Sub New()
    End Sub
    Public ReadOnly Property OptionsCustomizationForm As New OptionsCustomizationForm
    Public ReadOnly Property OptionsView As New LayoutControlOptionsView
    Public Property Root As LayoutControlGroup
    Public Overridable Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
    End Sub
    Public Overridable Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
    End Sub
End Class

Public Class LayoutControlGroup
    Inherits LayoutGroup
    Public Sub New()
    End Sub
End Class

Public Class LayoutControlItem
    Inherits BaseLayoutItem
    Public Sub New()
    End Sub
    Public Property Control As Control
    Public Property MaxSize As Size
    Public Property MinSize As Size
    Public Property SizeConstraintsType As SizeConstraintsType
End Class

Public Class LayoutControlOptionsView
    Public Property UseDefaultDragAndDropRendering As Boolean
End Class

Public Class LayoutGroupItemCollection
    Inherits DXCollection(Of BaseLayoutItem)
End Class

Public Class OptionsCustomizationForm
    Public Property DesignTimeCustomizationFormPositionAndSize As Rectangle
End Class

Public Class SplitterItem
    Inherits BaseLayoutItem
    Public Sub New()
    End Sub
    Public Property AllowHotTrack As Boolean
End Class

Public Enum SizeConstraintsType
    [Default]
    Custom
End Enum

Public Class LayoutGroup
    Inherits BaseLayoutItem
    Public ReadOnly Property Items As New LayoutGroupItemCollection
    Public Property EnableIndentsWithoutBorders As DefaultBoolean
    Public Property GroupBordersVisible As Boolean
    Public Property ExpandButtonVisible As Boolean
End Class

End Namespace
