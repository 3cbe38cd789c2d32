' Stand-in for DevExpress DevExpress.XtraGrid.Views.Base, DevExpress.XtraGrid.Views.Grid (the control suite cannot be had here): grid control, views, columns, options.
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
    Public Property PrevFocusedRowHandle As Integer
    Public Property FocusedRowHandle As Integer
End Class

Public Class RowCellCustomDrawEventArgs
    Inherits CustomDrawEventArgs
    Public Property RowHandle As Integer
End Class

Public Class CustomDrawEventArgs
    Inherits System.EventArgs
    Public Property Appearance As AppearanceObject
End Class

Public Delegate Sub FocusedRowChangedEventHandler(sender As Object, e As FocusedRowChangedEventArgs)

Public Delegate Sub BaseContainerValidateEditorEventHandler(sender As Object, e As BaseContainerValidateEditorEventArgs)

Public Delegate Sub RowCellCustomDrawEventHandler(sender As Object, e As RowCellCustomDrawEventArgs)

End Namespace

Namespace DevExpress.XtraGrid.Views.Grid

Public Class RowCellClickEventArgs
    Inherits System.Windows.Forms.MouseEventArgs
    Public Sub New()
        MyBase.New(MouseButtons.None, 0, 0, 0, 0)
    End Sub
    Public Property CellValue As Object
End Class

Public Class RowCellStyleEventArgs
    Inherits System.EventArgs
    Public Property Appearance As AppearanceObject
    Public Property RowHandle As Integer
    Public Property Column As GridColumn
End Class

Public Delegate Sub RowCellClickEventHandler(sender As Object, e As RowCellClickEventArgs)

End Namespace
