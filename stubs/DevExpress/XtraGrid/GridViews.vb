' Stand-in for DevExpress DevExpress.XtraGrid.Views.Grid, DevExpress.XtraGrid.Views.BandedGrid, DevExpress.XtraGrid.Views.Card (the control suite cannot be had here): the grid, banded and card views with their options, grouping and events; all show as a plain table.
Imports DevExpress.Utils
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base

Namespace DevExpress.XtraGrid.Views.Grid

Public Class GridView
    Inherits ColumnView
    Public Sub New()
    End Sub
    Public ReadOnly Property Appearance As New GridViewAppearances
    Public ReadOnly Property OptionsView As New GridOptionsView(Me)
    Public ReadOnly Property OptionsBehavior As New GridOptionsBehavior
    Public ReadOnly Property OptionsPrint As New GridOptionsPrint
    Public ReadOnly Property OptionsSelection As New GridOptionsSelection
    Public ReadOnly Property OptionsDetail As New GridOptionsDetail
    Public ReadOnly Property OptionsCustomization As New GridOptionsCustomization
    Public ReadOnly Property GroupSummary As New GridGroupSummaryItemCollection
    Public Property RowSeparatorHeight As Integer
    Public Property FocusRectStyle As DrawFocusRectStyle
    Public Property GroupPanelText As String = ""

    Friend Overrides ReadOnly Property BehaviorOptions As ColumnViewOptionsBehavior
        Get
            Return CType(S, GridView).OptionsBehavior
        End Get
    End Property

    ''' <summary>Number of grouped columns: the first GroupCount entries of SortInfo.</summary>
    Public Property GroupCount As Integer
        Get
            Return If(IsLoading, S._groupCount, GroupCountInternal)
        End Get
        Set(value As Integer)
            ' GroupCount can be set here, unlike DevExpress, where it is read-only and columns are
            ' grouped through their GroupIndex. The value set is clamped at zero, and EndGrouping
            ' is not raised while the view is loading.
            GroupCountInternal = value
            If Not IsLoading Then RaiseEvent EndGrouping(Me, EventArgs.Empty)
        End Set
    End Property

    Public Sub ClearGrouping()
        GroupCountInternal = 0
        RaiseEvent EndGrouping(Me, EventArgs.Empty)
    End Sub

    ''' <summary>Shows the column chooser: a list of the columns whose ticks set their visibility.</summary>
    Public Sub ShowCustomization()
        ColumnChooser.Show(Me)
    End Sub
    Public Sub HideCustomization()
        ColumnChooser.Hide(Me)
    End Sub
    Public Sub ColumnsCustomization()
        ShowCustomization()
    End Sub
    Public ReadOnly Property CustomizationForm As Form
        Get
            Return ColumnChooser.FormOf(Me)
        End Get
    End Property

    Public Event RowCellClick As RowCellClickEventHandler
    Public Event RowCellStyle As RowCellStyleEventHandler
    Public Event CustomDrawCell As RowCellCustomDrawEventHandler
    Public Event MasterRowExpanded As CustomMasterRowEventHandler
    Public Event MasterRowCollapsed As CustomMasterRowEventHandler
    Public Event EndGrouping As EventHandler
    Friend Sub OnRowCellClick(sender As Object, e As RowCellClickEventArgs)
        RaiseEvent RowCellClick(sender, e)
    End Sub
    Friend Sub OnRowCellStyle(sender As Object, e As RowCellStyleEventArgs)
        RaiseEvent RowCellStyle(sender, e)
    End Sub
    Friend Sub OnCustomDrawCell(sender As Object, e As RowCellCustomDrawEventArgs)
        RaiseEvent CustomDrawCell(sender, e)
    End Sub
    Friend Sub OnMasterRowExpanded(sender As Object, e As CustomMasterRowEventArgs)
        RaiseEvent MasterRowExpanded(sender, e)
    End Sub
    Friend Sub OnMasterRowCollapsed(sender As Object, e As CustomMasterRowEventArgs)
        RaiseEvent MasterRowCollapsed(sender, e)
    End Sub
    Friend Sub OnEndGrouping()
        RaiseEvent EndGrouping(Me, EventArgs.Empty)
    End Sub
End Class

End Namespace

Namespace DevExpress.XtraGrid.Views.BandedGrid

Public Class BandedGridView
    Inherits Grid.GridView
    Public Sub New()
        Bands = New GridBandCollection(Me)
    End Sub
    Public ReadOnly Property Bands As GridBandCollection
End Class

Public Class AdvBandedGridView
    Inherits BandedGridView
    Public Sub New()
    End Sub
End Class

End Namespace

Namespace DevExpress.XtraGrid.Views.Card

Public Class CardView
    Inherits ColumnView
    Public Sub New()
    End Sub
    Public ReadOnly Property OptionsView As New CardOptionsView
    Public ReadOnly Property OptionsPrint As New CardOptionsPrint
    Public ReadOnly Property OptionsBehavior As New CardOptionsBehavior
    Public Property CardInterval As Integer = 10
    Public Property CardWidth As Integer = 200
    Public Property CardCaptionFormat As String = ""

    Friend Overrides ReadOnly Property BehaviorOptions As ColumnViewOptionsBehavior
        Get
            Return CType(S, CardView).OptionsBehavior
        End Get
    End Property

    Public Event CustomDrawCardFieldValue As RowCellCustomDrawEventHandler
    Friend Sub OnCustomDrawCardFieldValue(sender As Object, e As RowCellCustomDrawEventArgs)
        RaiseEvent CustomDrawCardFieldValue(sender, e)
    End Sub
End Class

Public Class CardOptionsBehavior
    Inherits ColumnViewOptionsBehavior
End Class

End Namespace
