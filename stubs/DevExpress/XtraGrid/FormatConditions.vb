' Stand-in for DevExpress DevExpress.XtraGrid (the control suite cannot be had here): grid control, views, columns, options.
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

Namespace DevExpress.XtraGrid

Public Class GridFormatRule
    Public Sub New()
    End Sub
    Public Property Column As GridColumn
    Public Property Name As String
    Public Property Rule As FormatConditionRuleBase
    Public Property ApplyToRow As Boolean
    Public Property ColumnApplyTo As GridColumn
    Public Property Enabled As Boolean = True
    Public Property StopIfTrue As Boolean
End Class

Public Class GridFormatRuleCollection
    Inherits DXCollection(Of GridFormatRule)
End Class

Public Class StyleFormatCondition
    Inherits StyleFormatConditionBase
    Public Sub New()
    End Sub
    Public Property Column As GridColumn
    Public Property ApplyToRow As Boolean
End Class

Public Class StyleFormatConditionCollection
    Inherits DXCollection(Of Global.DevExpress.XtraGrid.StyleFormatCondition)
End Class

Public Enum FormatConditionEnum
    None
    Equal
    Greater
    Less
    Between
    Expression
End Enum

End Namespace
