' Stand-in for DevExpress DevExpress.XtraGrid, DevExpress.XtraGrid.Views.Base, DevExpress.XtraGrid.Views.Grid (the control suite cannot be had here): grid control, views, columns, options.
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

Public Enum ColumnFilterMode
    Value
    DisplayText
End Enum

Public Enum ColumnSortMode
    [Default]
    Value
    Custom
End Enum

End Namespace

Namespace DevExpress.XtraGrid.Views.Base

Public Enum ShowButtonModeEnum
    [Default]
    ShowAlways
End Enum

Public Enum ShowFilterPanelMode
    [Default]
    Never
End Enum

End Namespace

Namespace DevExpress.XtraGrid.Views.Grid

Public Enum DetailExpandButtonMode
    [Default]
    CheckAllDetails
End Enum

Public Enum DrawFocusRectStyle
    None
    RowFocus
End Enum

End Namespace
