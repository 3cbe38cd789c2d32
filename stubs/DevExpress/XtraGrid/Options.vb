' Stand-in for DevExpress DevExpress.XtraGrid.Views.Card, DevExpress.XtraGrid.Views.Grid, DevExpress.XtraGrid.Views.Base (the control suite cannot be had here): grid control, views, columns, options.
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

Namespace DevExpress.XtraGrid.Views.Card

Public Class CardOptionsPrint
    Inherits ViewPrintOptionsBase
End Class

Public Class CardOptionsView
    Inherits ColumnViewOptionsView
    Public Property ShowCardCaption As Boolean
    Public Property ShowQuickCustomizeButton As Boolean
End Class

End Namespace

Namespace DevExpress.XtraGrid.Views.Grid

Public Class GridOptionsBehavior
    Inherits ColumnViewOptionsBehavior
    Public Property AutoExpandAllGroups As Boolean
End Class

Public Class GridOptionsCustomization
    Public Property AllowGroup As Boolean
    Public Property AllowFilter As Boolean
    Public Property AllowSort As Boolean
End Class

Public Class GridOptionsDetail
    Public Property SmartDetailExpandButtonMode As DetailExpandButtonMode
    Public Property ShowDetailTabs As Boolean
    Public Property AllowZoomDetail As Boolean
End Class

Public Class GridOptionsPrint
    Inherits ViewPrintOptionsBase
End Class

Public Class GridOptionsSelection
    Inherits ColumnViewOptionsSelection
    Public Property EnableAppearanceFocusedRow As Boolean
End Class

Public Class GridOptionsView
    Inherits ColumnViewOptionsView
    Public Property ShowGroupPanel As Boolean
    Public Property ShowAutoFilterRow As Boolean
    Public Property ColumnAutoWidth As Boolean
    Public Property ShowColumnHeaders As Boolean
    Public Property ShowFooter As Boolean
    Public Property ShowGroupedColumns As Boolean
    Public Property ShowIndicator As Boolean
    Public Property ShowDetailButtons As Boolean
    Public Property ShowHorizontalLines As DefaultBoolean
    Public Property AllowCellMerge As Boolean
    Public Property RowAutoHeight As Boolean
End Class

Public Class GridViewAppearances
    Public ReadOnly Property GroupPanel As New AppearanceObject
    Public ReadOnly Property HeaderPanel As New AppearanceObject
    Public ReadOnly Property BandPanel As New AppearanceObject
    Public ReadOnly Property EvenRow As New AppearanceObject
    Public ReadOnly Property OddRow As New AppearanceObject
    Public ReadOnly Property HorzLine As New AppearanceObject
    Public ReadOnly Property VertLine As New AppearanceObject
    Public ReadOnly Property Row As New AppearanceObject
    Public ReadOnly Property RowSeparator As New AppearanceObject
End Class

End Namespace

Namespace DevExpress.XtraGrid.Views.Base

Public Class ViewPrintOptionsBase
    Public Property PrintCardCaption As Boolean
    Public Property UsePrintStyles As Boolean
    Public Property PrintDetails As Boolean
    Public Property ExpandAllDetails As Boolean
    Public Property AutoWidth As Boolean
    Public Property EnableAppearanceEvenRow As Boolean
    Public Property EnableAppearanceOddRow As Boolean
    Public Property PrintFooter As Boolean
    Public Property PrintGroupFooter As Boolean
End Class

End Namespace
