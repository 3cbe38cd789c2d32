' Stand-in for DevExpress DevExpress.XtraGrid.Views.Card, DevExpress.XtraGrid.Views.Grid, DevExpress.XtraGrid.Views.Base (the control suite cannot be had here): view option objects and appearances, with DevExpress's defaults.
Imports DevExpress.Utils
Imports DevExpress.XtraGrid.Views.Base

Namespace DevExpress.XtraGrid.Views.Card

Public Class CardOptionsPrint
    Inherits ViewPrintOptionsBase
End Class

Public Class CardOptionsView
    Inherits ColumnViewOptionsView
    Public Property ShowCardCaption As Boolean = True
    Public Property ShowQuickCustomizeButton As Boolean = True
End Class

End Namespace

Namespace DevExpress.XtraGrid.Views.Grid

Public Class GridOptionsBehavior
    Inherits ColumnViewOptionsBehavior
    Public Property AutoExpandAllGroups As Boolean
End Class

Public Class GridOptionsCustomization
    Public Property AllowGroup As Boolean = True
    Public Property AllowFilter As Boolean = True
    Public Property AllowSort As Boolean = True
    Public Property AllowColumnMoving As Boolean = True
    Public Property AllowColumnResizing As Boolean = True
End Class

Public Class GridOptionsDetail
    Public Property SmartDetailExpandButtonMode As DetailExpandButtonMode
    Public Property ShowDetailTabs As Boolean = True
    Public Property AllowZoomDetail As Boolean = True
    Public Property EnableMasterViewMode As Boolean = True
End Class

Public Class GridOptionsPrint
    Inherits ViewPrintOptionsBase
End Class

Public Class GridOptionsSelection
    Inherits ColumnViewOptionsSelection
    Public Property EnableAppearanceFocusedRow As Boolean = True
End Class

Public Class GridOptionsView
    Inherits ColumnViewOptionsView
    Private ReadOnly _view As ColumnView
    Private _showGroupPanel As Boolean = True
    Private _showAutoFilterRow As Boolean
    Private _showColumnHeaders As Boolean = True
    Public Sub New()
    End Sub
    Friend Sub New(view As ColumnView)
        _view = view
    End Sub
    ''' <summary>The group panel above the headers; shown or hidden at once.</summary>
    Public Property ShowGroupPanel As Boolean
        Get
            Return _showGroupPanel
        End Get
        Set(value As Boolean)
            _showGroupPanel = value
            Changed()
        End Set
    End Property
    ''' <summary>The filter row above the data; shown or hidden at once.</summary>
    Public Property ShowAutoFilterRow As Boolean
        Get
            Return _showAutoFilterRow
        End Get
        Set(value As Boolean)
            _showAutoFilterRow = value
            Changed()
        End Set
    End Property
    Public Property ColumnAutoWidth As Boolean = True
    ''' <summary>The column headers; shown or hidden at once.</summary>
    Public Property ShowColumnHeaders As Boolean
        Get
            Return _showColumnHeaders
        End Get
        Set(value As Boolean)
            _showColumnHeaders = value
            Changed()
        End Set
    End Property
    ''' <summary>
    ''' ShowFooter and the plain auto-properties after it never call Changed, so setting them does
    ''' not reach SettingsChanged. In DevExpress, a change to any view option notifies the view.
    ''' </summary>
    Public Property ShowFooter As Boolean
    Public Property ShowGroupedColumns As Boolean
    Public Property ShowIndicator As Boolean = True
    Public Property ShowDetailButtons As Boolean = True
    Public Property ShowHorizontalLines As DefaultBoolean
    Public Property AllowCellMerge As Boolean
    Public Property RowAutoHeight As Boolean
    Private Sub Changed()
        If _view IsNot Nothing Then _view.SettingsChanged(False)
    End Sub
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
    Public Property PrintCardCaption As Boolean = True
    Public Property UsePrintStyles As Boolean = True
    Public Property PrintHeader As Boolean = True
    Public Property PrintDetails As Boolean
    Public Property ExpandAllDetails As Boolean
    Public Property AutoWidth As Boolean = True
    Public Property EnableAppearanceEvenRow As Boolean
    Public Property EnableAppearanceOddRow As Boolean
    Public Property PrintFooter As Boolean = True
    Public Property PrintGroupFooter As Boolean = True
End Class

End Namespace
