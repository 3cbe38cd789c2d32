' Stand-in for DevExpress DevExpress.XtraTreeList.Columns (the control suite cannot be had here): tree list.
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

Namespace DevExpress.XtraTreeList.Columns

Public Class TreeListColumn
    Inherits System.ComponentModel.Component
    Public Sub New()
    End Sub
    Public ReadOnly Property OptionsColumn As New TreeListOptionsColumn
    Public Property Name As String
    Public Property Caption As String
    Public Property FieldName As String
    Public Property Width As Integer
    Public Property Visible As Boolean = True
    Public Property VisibleIndex As Integer = -1
    Public ReadOnly Property Format As New FormatInfo
    Public Property Fixed As FixedStyle
    Public Property ColumnEdit As RepositoryItem
    Public ReadOnly Property AppearanceCell As New AppearanceObject
    Public Property SortOrder As SortOrder
End Class

Public Class TreeListColumnCollection
    Inherits DXCollection(Of TreeListColumn)
    Default Public Overloads ReadOnly Property Item(fieldName As String) As TreeListColumn
        Get
            For Each c As TreeListColumn In Me
                If String.Equals(c.FieldName, fieldName, StringComparison.Ordinal) Then Return c
            Next
            Return Nothing
        End Get
    End Property
End Class

Public Class TreeListOptionsColumn
    Public Property AllowEdit As Boolean
    Public Property [ReadOnly] As Boolean
    Public Property AllowMove As Boolean
End Class

Public Enum FixedStyle
    None
    Left
End Enum

End Namespace
