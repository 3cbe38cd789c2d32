' Stand-in for DevExpress DevExpress.XtraGrid.Views.Base, DevExpress.XtraGrid.Views.Grid and the grid navigator's DevExpress.XtraEditors event arguments (the control suite cannot be had here).
Imports DevExpress.Utils
Imports DevExpress.XtraGrid.Columns

Namespace DevExpress.XtraGrid.Views.Base

Public Class BaseContainerValidateEditorEventArgs
    Inherits System.EventArgs
    Public Sub New(value As Object)
        Me.Value = value
    End Sub
    Public Property Valid As Boolean = True
    Public Property ErrorText As String = ""
    Public Property Value As Object
End Class

Public Class FocusedRowChangedEventArgs
    Inherits System.EventArgs
    Public Sub New(prevFocusedRowHandle As Integer, focusedRowHandle As Integer)
        Me.PrevFocusedRowHandle = prevFocusedRowHandle
        Me.FocusedRowHandle = focusedRowHandle
    End Sub
    Public ReadOnly Property PrevFocusedRowHandle As Integer
    Public ReadOnly Property FocusedRowHandle As Integer
End Class

Public Class FocusedColumnChangedEventArgs
    Inherits System.EventArgs
    Public Sub New(prevFocusedColumn As GridColumn, focusedColumn As GridColumn)
        Me.PrevFocusedColumn = prevFocusedColumn
        Me.FocusedColumn = focusedColumn
    End Sub
    Public ReadOnly Property PrevFocusedColumn As GridColumn
    Public ReadOnly Property FocusedColumn As GridColumn
End Class

Public Class CellValueChangedEventArgs
    Inherits System.EventArgs
    Public Sub New(rowHandle As Integer, column As GridColumn, value As Object)
        Me.RowHandle = rowHandle
        Me.Column = column
        Me.Value = value
    End Sub
    Public ReadOnly Property RowHandle As Integer
    Public ReadOnly Property Column As GridColumn
    Public ReadOnly Property Value As Object
End Class

''' <summary>
''' In this stub these args carry only Appearance and Handled. The DevExpress CustomDrawEventArgs
''' also hand the handler Graphics, Cache and Bounds to paint with, so a custom-draw handler that
''' paints has nothing to draw on here.
''' </summary>
Public Class CustomDrawEventArgs
    Inherits System.EventArgs
    Public Sub New()
        Appearance = New AppearanceObject
    End Sub
    Public Sub New(appearance As AppearanceObject)
        Me.Appearance = appearance
    End Sub
    Public ReadOnly Property Appearance As AppearanceObject
    Public Property Handled As Boolean
End Class

Public Class RowCellCustomDrawEventArgs
    Inherits CustomDrawEventArgs
    Public Sub New()
    End Sub
    Public Sub New(rowHandle As Integer, column As GridColumn, cellValue As Object, displayText As String, appearance As AppearanceObject)
        MyBase.New(appearance)
        Me.RowHandle = rowHandle
        Me.Column = column
        Me.CellValue = cellValue
        Me.DisplayText = displayText
    End Sub
    Public ReadOnly Property RowHandle As Integer
    Public ReadOnly Property Column As GridColumn
    Public ReadOnly Property CellValue As Object
    Public Property DisplayText As String
End Class

Public Delegate Sub FocusedRowChangedEventHandler(sender As Object, e As FocusedRowChangedEventArgs)
Public Delegate Sub FocusedColumnChangedEventHandler(sender As Object, e As FocusedColumnChangedEventArgs)
Public Delegate Sub CellValueChangedEventHandler(sender As Object, e As CellValueChangedEventArgs)
Public Delegate Sub BaseContainerValidateEditorEventHandler(sender As Object, e As BaseContainerValidateEditorEventArgs)
Public Delegate Sub RowCellCustomDrawEventHandler(sender As Object, e As RowCellCustomDrawEventArgs)

End Namespace

Namespace DevExpress.XtraGrid.Views.Grid

Public Class RowCellClickEventArgs
    Inherits System.Windows.Forms.MouseEventArgs
    Public Sub New()
        MyBase.New(MouseButtons.None, 0, 0, 0, 0)
        RowHandle = GridControl.InvalidRowHandle
    End Sub
    Public Sub New(e As MouseEventArgs, rowHandle As Integer, column As GridColumn, cellValue As Object)
        MyBase.New(e.Button, e.Clicks, e.X, e.Y, e.Delta)
        Me.RowHandle = rowHandle
        Me.Column = column
        Me.CellValue = cellValue
    End Sub
    Public ReadOnly Property RowHandle As Integer
    Public ReadOnly Property Column As GridColumn
    Public ReadOnly Property CellValue As Object
    Public Property Handled As Boolean
End Class

Public Class RowCellStyleEventArgs
    Inherits System.EventArgs
    Public Sub New(rowHandle As Integer, column As GridColumn, appearance As AppearanceObject)
        Me.RowHandle = rowHandle
        Me.Column = column
        Me.Appearance = appearance
    End Sub
    Public ReadOnly Property Appearance As AppearanceObject
    Public ReadOnly Property RowHandle As Integer
    Public ReadOnly Property Column As GridColumn
End Class

Public Class CustomMasterRowEventArgs
    Inherits System.EventArgs
    Public Sub New(rowHandle As Integer, relationIndex As Integer)
        Me.RowHandle = rowHandle
        Me.RelationIndex = relationIndex
    End Sub
    Public ReadOnly Property RowHandle As Integer
    Public ReadOnly Property RelationIndex As Integer
End Class

Public Delegate Sub RowCellClickEventHandler(sender As Object, e As RowCellClickEventArgs)
Public Delegate Sub RowCellStyleEventHandler(sender As Object, e As RowCellStyleEventArgs)
Public Delegate Sub CustomMasterRowEventHandler(sender As Object, e As CustomMasterRowEventArgs)

End Namespace

Namespace DevExpress.XtraEditors

Public Enum NavigatorButtonType
    Custom
    First
    PrevPage
    Prev
    [Next]
    NextPage
    Last
    Append
    Remove
    Edit
    EndEdit
    CancelEdit
End Enum

Partial Public Class NavigatorButton
    ''' <summary>Which navigator button this is (Custom for the custom buttons).</summary>
    Public Property ButtonType As NavigatorButtonType
End Class

Public Class NavigatorButtonClickEventArgs
    Inherits System.EventArgs
    Public Sub New(button As NavigatorButton)
        Me.Button = button
    End Sub
    Public ReadOnly Property Button As NavigatorButton
    ''' <summary>True keeps the navigator from doing the button's own action.</summary>
    Public Property Handled As Boolean
End Class

Public Delegate Sub NavigatorButtonClickEventHandler(sender As Object, e As NavigatorButtonClickEventArgs)

End Namespace
