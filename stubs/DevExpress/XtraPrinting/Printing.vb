' Stand-in for DevExpress DevExpress.XtraPrinting (the control suite cannot be had here): printing system and links.
' A link lays out its component's rows (grid or tree list) plainly on pages of the paper size, orientation and margins
' set, with the marginal header/footer bricks its handlers draw; the pages are previewed, printed or written to PDF by
' PlainDocument (PlainDocument.vb).
Imports System.Drawing.Printing
Imports System.Collections.Specialized
Imports DevExpress.Utils
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Nodes

Namespace DevExpress.XtraPrinting

''' <summary>Collects the bricks a marginal header/footer handler draws.</summary>
Public Class BrickGraphics
    Private ReadOnly _Bricks As List(Of PageInfoBrick)
    Friend Sub New(bricks As List(Of PageInfoBrick))
        _Bricks = bricks
    End Sub
    ''' <summary>A text (None), the print date (DateTime) or "n of m" (NumberOfTotal), placed in the margin area by the brick's alignment.</summary>
    Public Function DrawPageInfo(pageInfo As PageInfo, format As String, foreColor As Color, rect As RectangleF, sides As BorderSide) As PageInfoBrick
        Dim b As New PageInfoBrick With {.Info = pageInfo, .Format = format, .ForeColor = foreColor, .Rect = rect}
        _Bricks.Add(b)
        Return b
    End Function
End Class

Public Class ComponentPrinterBase
    ''' <summary>Printing through a link is always available in the stand-in.</summary>
    Public Shared Function IsPrintingAvailable(throwException As Boolean) As Boolean
        Return True
    End Function
End Class

Public Class CreateAreaEventArgs
    Inherits System.EventArgs
    Public Property Graph As BrickGraphics
End Class

Public Class LinkCollection
    Inherits DXCollection(Of LinkBase)
    Private ReadOnly _Owner As PrintingSystem
    Friend Sub New(owner As PrintingSystem)
        _Owner = owner
    End Sub
    Protected Overrides Sub InsertItem(index As Integer, item As LinkBase)
        MyBase.InsertItem(index, item)
        If _Owner IsNot Nothing AndAlso item IsNot Nothing Then item.PrintingSystem = _Owner
    End Sub
End Class

Public Class PageFooterArea
    Inherits PageArea
End Class

Public Class PageHeaderFooter
    Public Sub New()
    End Sub
    Public ReadOnly Property Footer As New PageFooterArea
End Class

Public Class PageInfoBrick
    Inherits TextBrick
    Public Property Alignment As BrickAlignment
    Public Property AutoWidth As Boolean
    Public Property Font As Font
    Public Property LineAlignment As BrickAlignment
    Friend Info As PageInfo
    Friend Format As String
    Friend ForeColor As Color = Color.Black
    Friend Rect As RectangleF
End Class

Public Class PrintableComponentLink
    Inherits PrintableComponentLinkBase
    Public Sub New()
    End Sub
    Public Sub New(printingSystem As PrintingSystem)
        If printingSystem IsNot Nothing Then printingSystem.Links.Add(Me)
    End Sub
End Class

Public Class PrintingSystem
    Inherits PrintingSystemBase
    Public Sub New()
    End Sub
End Class

''' <summary>Holds the document built last by a link or report, the export options and the preview command settings.</summary>
Public Class PrintingSystemBase
    Inherits System.ComponentModel.Component
    Public ReadOnly Property ExportOptions As New ExportOptions
    Public ReadOnly Property Links As LinkCollection
    Friend ReadOnly CommandVisibility As New Dictionary(Of PrintingSystemCommand, CommandVisibility)
    Friend Document As PlainDocument
    Public Sub New()
        Links = New LinkCollection(TryCast(Me, PrintingSystem))
    End Sub
    Public Sub SetCommandVisibility(command As PrintingSystemCommand, visibility As CommandVisibility)
        CommandVisibility(command) = visibility
    End Sub
End Class

Public Enum ActionAfterExport
    None
End Enum

Public Enum BorderSide
    None
End Enum

Public Enum BrickAlignment
    None
    Near
    Center
    Far
End Enum

Public Enum CommandVisibility
    None
End Enum

Public Enum PageInfo
    None
    DateTime
    NumberOfTotal
End Enum

Public Enum PdfJpegImageQuality
    Low
End Enum

''' <summary>The commands the preview has, by their numbers in the control suite.</summary>
Public Enum PrintingSystemCommand
    None
    Print = 6
    ExportPdf = 30
End Enum

Public Enum SaveMode
    None
End Enum

Public Interface IPrintable
End Interface

Public Class LinkBase
    Inherits System.ComponentModel.Component
    Public Property Margins As New Margins(100, 100, 100, 100)
    Public Property Landscape As Boolean
    Public Property PaperKind As PaperKind = PaperKind.A4
    Public Property CustomPaperSize As Size
    Public Property PageHeaderFooter As Object
    Public Property PaperName As String
    Public Property PrintingSystem As PrintingSystem
    Public Event CreateMarginalFooterArea As CreateAreaEventHandler
    Public Event CreateMarginalHeaderArea As CreateAreaEventHandler

    ''' <summary>Lays the component out on pages: marginal areas from the handlers and the page footer texts, then the rows.</summary>
    Public Sub CreateDocument()
        If PrintingSystem Is Nothing Then
            Dim ps As New PrintingSystem
            ps.Links.Add(Me)
        End If
        Dim d As New PlainDocument(PrintingSystem) With {.Landscape = Landscape, .Margins = Margins, .PaperName = PaperName}
        d.PaperSize = PlainDocument.SizeOf(PaperKind, CustomPaperSize)
        RaiseEvent CreateMarginalHeaderArea(Me, New CreateAreaEventArgs With {.Graph = New BrickGraphics(d.HeaderBricks)})
        RaiseEvent CreateMarginalFooterArea(Me, New CreateAreaEventArgs With {.Graph = New BrickGraphics(d.FooterBricks)})
        Dim hf As PageHeaderFooter = TryCast(PageHeaderFooter, PageHeaderFooter)
        If hf IsNot Nothing Then
            ' Footer texts: the first on the left, the second in the middle, the third on the right.
            For i As Integer = 0 To Math.Min(hf.Footer.Content.Count, 3) - 1
                d.FooterBricks.Add(New PageInfoBrick With {.Info = PageInfo.None, .Format = hf.Footer.Content(i), .Alignment = CType(i + 1, BrickAlignment), .LineAlignment = hf.Footer.LineAlignment})
            Next
        End If
        CreateDetail(d)
        d.Paginate()
        PrintingSystem.Document = d
    End Sub

    Friend Overridable Sub CreateDetail(d As PlainDocument)
    End Sub

    ''' <summary>Non-modal preview; builds the document first when CreateDocument was not called.</summary>
    Public Sub ShowPreview()
        If PrintingSystem Is Nothing OrElse PrintingSystem.Document Is Nothing Then CreateDocument()
        PrintingSystem.Document.ShowPreview(False)
    End Sub

    ''' <summary>Modal preview; builds the document first when CreateDocument was not called.</summary>
    Public Sub ShowPreviewDialog()
        If PrintingSystem Is Nothing OrElse PrintingSystem.Document Is Nothing Then CreateDocument()
        PrintingSystem.Document.ShowPreview(True)
    End Sub
End Class

Public Class PageArea
    Public ReadOnly Property Content As New StringCollection
    Public Property LineAlignment As BrickAlignment
End Class

''' <summary>Prints a GridControl (its main view's shown columns and rows) or a TreeList (all nodes, indented).</summary>
Public Class PrintableComponentLinkBase
    Inherits LinkBase
    Public Property Component As IPrintable

    Friend Overrides Sub CreateDetail(d As PlainDocument)
        Dim captions As New List(Of String), weights As New List(Of Single), rows As New List(Of String())
        If TypeOf Component Is GridControl Then
            ' With details to print (OptionsPrint.PrintDetails) the grid's own print rows: each detail's captions and rows below its master row, indented.
            Dim pr As List(Of GridPrintRow) = DirectCast(Component, GridControl).GetPrintRows()
            If pr.Any(Function(r) r.Level > 0) Then
                For i As Integer = 0 To pr.Count - 1
                    d.AddRow(If(i = 0, d.PageHeader, d.Body), pr(i).Cells, pr(i).Widths.Select(Function(w) CSng(If(w > 0, w, 75))).ToList, pr(i).Level * 20, pr(i).Kind <> GridPrintRowKind.Data, pr(i).Kind = GridPrintRowKind.Header)
                Next
                Return
            End If
            ReadGrid(DirectCast(Component, GridControl), captions, weights, rows)
        ElseIf TypeOf Component Is TreeList Then
            ReadTree(DirectCast(Component, TreeList), captions, weights, rows)
        End If
        ' The column captions repeat at the top of every page.
        d.AddTable(d.PageHeader, d.Body, captions, weights, rows)
    End Sub

    Private Shared Sub ReadGrid(grid As GridControl, captions As List(Of String), weights As List(Of Single), rows As List(Of String()))
        Dim view As ColumnView = TryCast(grid.MainView, ColumnView)
        Dim cols As New List(Of Columns.GridColumn)
        If view IsNot Nothing Then
            cols = view.Columns.Cast(Of Columns.GridColumn).Where(Function(c) c.Visible AndAlso c.VisibleIndex >= 0).OrderBy(Function(c) c.VisibleIndex).ToList
        End If
        If cols.Count = 0 Then
            ' No shown columns (view not set up): all columns of the bound table, as an automatic view shows them.
            ReadTable(grid.DataSource, captions, weights, rows)
            Return
        End If
        For Each c In cols
            captions.Add(If(String.IsNullOrEmpty(c.Caption), c.FieldName, c.Caption))
            weights.Add(If(c.Width > 0, c.Width, 75))
        Next
        For i As Integer = 0 To view.RowCount - 1
            Dim h As Integer = view.GetVisibleRowHandle(i)
            If h < 0 Then Continue For ' group rows
            rows.Add(cols.Select(Function(c) PlainDocument.FormatValue(view.GetRowCellValue(h, c.FieldName), c.DisplayFormat.FormatString)).ToArray)
        Next
    End Sub

    Private Shared Sub ReadTable(source As Object, captions As List(Of String), weights As List(Of Single), rows As List(Of String()))
        Dim dv As DataView = Nothing
        If TypeOf source Is DataView Then dv = DirectCast(source, DataView)
        If TypeOf source Is DataTable Then dv = DirectCast(source, DataTable).DefaultView
        If TypeOf source Is DataSet AndAlso DirectCast(source, DataSet).Tables.Count > 0 Then dv = DirectCast(source, DataSet).Tables(0).DefaultView
        If dv Is Nothing Then Return
        For Each c As DataColumn In dv.Table.Columns
            captions.Add(If(String.IsNullOrEmpty(c.Caption), c.ColumnName, c.Caption))
            weights.Add(75)
        Next
        For Each r As DataRowView In dv
            rows.Add(r.Row.ItemArray.Select(Function(v) PlainDocument.FormatValue(v, Nothing)).ToArray)
        Next
    End Sub

    Private Shared Sub ReadTree(tree As TreeList, captions As List(Of String), weights As List(Of Single), rows As List(Of String()))
        Dim cols = tree.Columns.Cast(Of Columns.TreeListColumn).Where(Function(c) c.Visible AndAlso c.VisibleIndex >= 0).OrderBy(Function(c) c.VisibleIndex).ToList
        For Each c In cols
            captions.Add(If(String.IsNullOrEmpty(c.Caption), c.FieldName, c.Caption))
            weights.Add(If(c.Width > 0, c.Width, 75))
        Next
        ReadNodes(tree.Nodes, cols, 0, rows)
    End Sub

    Private Shared Sub ReadNodes(nodes As TreeListNodes, cols As List(Of Columns.TreeListColumn), level As Integer, rows As List(Of String()))
        For Each n As TreeListNode In nodes
            Dim node As TreeListNode = n
            Dim cells = cols.Select(Function(c) PlainDocument.FormatValue(node(c.FieldName), c.Format.FormatString)).ToArray
            If cells.Length > 0 Then cells(0) = New String(" "c, level * 3) & cells(0)
            rows.Add(cells)
            ReadNodes(n.Nodes, cols, level + 1, rows)
        Next
    End Sub
End Class

Public Class TextBrick
    Inherits VisualBrick
End Class

Public Class VisualBrick
    Inherits Brick
End Class

Public Class Brick
End Class

Public Delegate Sub CreateAreaEventHandler(sender As Object, e As CreateAreaEventArgs)

End Namespace
