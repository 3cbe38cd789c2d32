' Stand-in for DevExpress DevExpress.XtraReports.UI (the control suite cannot be had here): reports from plain .repx
' layouts (an XML of bands and fields, written by ReportDesignTool/SaveLayout and read by LoadLayout), laid out on
' pages of text lines by the printing stand-in (XtraPrinting/PlainDocument.vb).
'
' .repx format (sizes and positions in hundredths of an inch; attributes other than Kind/DataField optional):
'   <XtraReport Name=".." DataMember="table" Landscape="true|false" PaperKind="A4|A3|A5|Letter|Legal|Custom"
'               PaperWidth=".." PaperHeight=".." Margins="left,right,top,bottom">
'     <Band Kind="ReportHeader|PageHeader|Detail|ReportFooter|PageFooter" Height="20"> items </Band>
'     <Band Kind="DetailReport" DataMember="table|parent.relation"> nested bands (ReportHeader, Detail, DetailReport,
'           ReportFooter) for the rows of the related child table under each parent row; a table with no relation to
'           the parent table is printed once after the parent rows </Band>
'   ReportHeader: once at the start (page 1, above the page header); PageHeader/PageFooter: every page; Detail: each
'   row of the report's table (DataMember of the DataSet, else its first table); ReportFooter: once at the end.
'   Items, placed in their band by Left/Top/Width/Height (Left missing: after the previous item; Width missing: the rest
'   of the line; Height missing: the band's):
'     <Label Text=".."/>
'     <Field DataField="column" DataMember="table" Format="{0:N2}"/>   value of the current row, or of the row of
'           DataMember's table (the current row's parent row, else that table's first row)
'     <PageInfo PageInfo="NumberOfTotal|DateTime|None" Format="Seite {0} von {1}"/>   (NumberOfTotal when not named)
'     every item: FontSize="9" Bold="true" Align="Near|Center|Far"
Imports System.Drawing.Printing
Imports System.IO
Imports System.Xml.Linq
Imports DevExpress.Utils
Imports DevExpress.XtraPrinting

Namespace DevExpress.XtraReports.UI

Public Class Band
    Inherits XRControl
    Public Property Height As Single
End Class

Public Class BandCollection
    Inherits DXCollection(Of Band)
End Class

Public Class BottomMarginBand
    Inherits Band
    Public Sub New()
    End Sub
End Class

Public Class DetailBand
    Inherits Band
    Public Sub New()
    End Sub
End Class

''' <summary>Opens the plain report designer on a report (its DataSource names the tables and fields offered).</summary>
Public Class ReportDesignTool
    Public Sub New(report As XtraReport)
        Me.Report = report
    End Sub
    Public ReadOnly Property Report As XtraReport
    ''' <summary>Modal; on OK the report's layout is replaced by the choice and saved to the report's SourceUrl when set.</summary>
    Public Sub ShowDesignerDialog()
        Using f As New ReportDesignForm(Report)
            If f.ShowDialog() = DialogResult.OK AndAlso Not String.IsNullOrEmpty(Report.SourceUrl) Then Report.SaveLayout(Report.SourceUrl)
        End Using
    End Sub
End Class

Public Class ReportPrintTool
    Public Sub New(report As XtraReport)
        Me.Report = report
    End Sub
    Public ReadOnly Property Report As XtraReport
    Private Function Document() As PlainDocument
        If Report.PrintingSystem.Document Is Nothing Then Report.CreateDocument()
        Return Report.PrintingSystem.Document
    End Function
    ''' <summary>Prints on the printer named; a name ending in .pdf or .txt writes that file.</summary>
    Public Sub Print(printerName As String)
        Document.Print(printerName)
    End Sub
    ''' <summary>Prints on the default printer ($PRINTER, else the system default).</summary>
    Public Sub Print()
        Document.Print("")
    End Sub
    ''' <summary>Asks for the printer; True when printed, False when cancelled.</summary>
    Public Function PrintDialog() As Boolean?
        Return Document.PrintDialog(Nothing)
    End Function
    Public Sub ShowPreview()
        Document.ShowPreview(False)
    End Sub
    Public Sub ShowPreviewDialog()
        Document.ShowPreview(True)
    End Sub
End Class

Public Class TopMarginBand
    Inherits Band
    Public Sub New()
    End Sub
End Class

Public Class XRControl
    Inherits System.ComponentModel.Component
    Public Property Name As String
End Class

Public Class XtraReport
    Inherits XtraReportBase
    Implements System.ComponentModel.ISupportInitialize
    Public ReadOnly Property PrintingSystem As New PrintingSystem
    ''' <summary>The layout read by LoadLayout or set by the designer (Nothing: empty report).</summary>
    Friend Layout As XElement
    ''' <summary>The layout file: set by LoadLayout; the designer saves to it.</summary>
    Public Property SourceUrl As String

#Region "Layout"
    Public Sub LoadLayout(fileName As String)
        Dim root As XElement
        ' Through a file stream, so that Mono's path mapping (MONO_IOMAP) applies to ".\name.repx".
        Using st As Stream = File.OpenRead(fileName)
            root = XDocument.Load(st).Root
        End Using
        If root.Name.LocalName <> "XtraReport" Then Throw New FormatException("Keine Berichtsvorlage: " & fileName)
        Layout = root
        SourceUrl = fileName
        DataMember = CStr(root.Attribute("DataMember"))
        PrintingSystem.Document = Nothing
    End Sub

    Public Sub SaveLayout(fileName As String)
        Dim root As New XElement(If(Layout, New XElement("XtraReport")))
        If Not String.IsNullOrEmpty(DataMember) Then root.SetAttributeValue("DataMember", DataMember)
        Using st As Stream = File.Create(fileName)
            root.Save(st)
        End Using
    End Sub
#End Region

#Region "Document"
    ''' <summary>Lays out the bands with the rows of the DataSource.</summary>
    Public Sub CreateDocument()
        Dim root As XElement = If(Layout, New XElement("XtraReport"))
        Dim d As New PlainDocument(PrintingSystem) With {.Title = If(Name, "Bericht")}
        Dim m As New Margins(100, 100, 100, 100)
        For Each b As Band In Bands
            If TypeOf b Is TopMarginBand AndAlso b.Height > 0 Then m.Top = CInt(b.Height)
            If TypeOf b Is BottomMarginBand AndAlso b.Height > 0 Then m.Bottom = CInt(b.Height)
        Next
        Dim ms() As String = Attr(root, "Margins").Split(","c)
        If ms.Length = 4 Then m = New Margins(CInt(Val(ms(0))), CInt(Val(ms(1))), CInt(Val(ms(2))), CInt(Val(ms(3))))
        d.Margins = m
        d.Landscape = Attr(root, "Landscape").ToLower = "true"
        Dim kind As PaperKind = PaperKind.A4
        [Enum].TryParse(Attr(root, "PaperKind"), True, kind)
        d.PaperSize = PlainDocument.SizeOf(kind, New Size(CInt(Num(root, "PaperWidth")), CInt(Num(root, "PaperHeight"))))

        Dim table As DataTable = Nothing
        Dim rows As List(Of DataRow) = RootRows(table)
        For Each band In BandsOf(root, "ReportHeader")
            AddBand(d, d.Lead, band, rows.FirstOrDefault)
        Next
        For Each band In BandsOf(root, "PageHeader")
            AddBand(d, d.PageHeader, band, rows.FirstOrDefault)
        Next
        For Each band In BandsOf(root, "PageFooter")
            AddBand(d, d.PageFooter, band, rows.FirstOrDefault)
        Next
        Details(d, root, table, rows)
        For Each band In BandsOf(root, "ReportFooter")
            AddBand(d, d.Body, band, rows.LastOrDefault)
        Next
        d.Paginate()
        PrintingSystem.Document = d
    End Sub

    Friend Shared Function BandsOf(e As XElement, kind As String) As IEnumerable(Of XElement)
        Return e.Elements("Band").Where(Function(b) Attr(b, "Kind") = kind)
    End Function

    ''' <summary>The rows of the report's table: DataMember of a DataSet (else its first table), a DataTable or a DataView.</summary>
    Private Function RootRows(ByRef table As DataTable) As List(Of DataRow)
        Dim dv As DataView = TryCast(DataSource, DataView)
        If TypeOf DataSource Is DataTable Then dv = DirectCast(DataSource, DataTable).DefaultView
        Dim ds As DataSet = TryCast(DataSource, DataSet)
        If ds IsNot Nothing Then
            If Not String.IsNullOrEmpty(DataMember) AndAlso ds.Tables.Contains(DataMember) Then
                dv = ds.Tables(DataMember).DefaultView
            ElseIf ds.Tables.Count > 0 Then
                dv = ds.Tables(0).DefaultView
            End If
        End If
        If dv Is Nothing Then Return New List(Of DataRow)
        table = dv.Table
        Return dv.Cast(Of DataRowView).Select(Function(r) r.Row).ToList
    End Function

    ''' <summary>The Detail band for each row, its related DetailReports under it, unrelated ones after all rows.</summary>
    Private Shared Sub Details(d As PlainDocument, container As XElement, table As DataTable, rows As List(Of DataRow))
        Dim subs = BandsOf(container, "DetailReport").Select(Function(s)
                                                                 Dim rel As DataRelation = Nothing
                                                                 Dim t As DataTable = Resolve(table, Attr(s, "DataMember"), rel)
                                                                 Return New With {.Band = s, .Table = t, .Rel = rel}
                                                             End Function).Where(Function(s) s.Table IsNot Nothing).ToList
        For Each r In rows
            For Each band In BandsOf(container, "Detail")
                AddBand(d, d.Body, band, r)
            Next
            For Each s In subs.Where(Function(x) x.Rel IsNot Nothing)
                Section(d, s.Band, s.Table, r.GetChildRows(s.Rel).ToList)
            Next
        Next
        For Each s In subs.Where(Function(x) x.Rel Is Nothing)
            Section(d, s.Band, s.Table, s.Table.DefaultView.Cast(Of DataRowView).Select(Function(v) v.Row).ToList)
        Next
    End Sub

    Private Shared Sub Section(d As PlainDocument, band As XElement, table As DataTable, rows As List(Of DataRow))
        If rows.Count = 0 Then Return
        For Each h In BandsOf(band, "ReportHeader")
            AddBand(d, d.Body, h, rows(0))
        Next
        Details(d, band, table, rows)
        For Each f In BandsOf(band, "ReportFooter")
            AddBand(d, d.Body, f, rows(rows.Count - 1))
        Next
    End Sub

    ''' <summary>A child table by relation name ("parent.relation") or table name, with the relation from the parent table if any.</summary>
    Private Shared Function Resolve(parent As DataTable, member As String, ByRef rel As DataRelation) As DataTable
        Dim name As String = member.Substring(member.LastIndexOf("."c) + 1)
        If parent Is Nothing Then Return Nothing
        If parent.ChildRelations.Contains(name) Then
            rel = parent.ChildRelations(name)
            Return rel.ChildTable
        End If
        If parent.DataSet Is Nothing OrElse Not parent.DataSet.Tables.Contains(name) Then Return Nothing
        Dim t As DataTable = parent.DataSet.Tables(name)
        rel = parent.ChildRelations.Cast(Of DataRelation).FirstOrDefault(Function(x) x.ChildTable Is t)
        Return t
    End Function

    ''' <summary>One band for one row: a line of the band's height with its items at their places.</summary>
    Private Shared Sub AddBand(d As PlainDocument, lines As List(Of PlainLine), band As XElement, row As DataRow)
        Dim l As New PlainLine
        Dim x As Single = 0
        For Each item In band.Elements
            Dim c As New PlainCell With {.Font = FontOf(item), .Alignment = AlignOf(item), .Y = Num(item, "Top"), .Height = Num(item, "Height")}
            c.X = If(item.Attribute("Left") Is Nothing, x, Num(item, "Left"))
            c.Width = If(Num(item, "Width") > 0, Num(item, "Width"), d.ContentWidth - c.X)
            Select Case item.Name.LocalName
                Case "Label"
                    c.Text = Attr(item, "Text")
                Case "Field"
                    Dim r As DataRow = RowOf(row, Attr(item, "DataMember"))
                    Dim col As String = Attr(item, "DataField")
                    c.Text = If(r IsNot Nothing AndAlso r.Table.Columns.Contains(col), PlainDocument.FormatValue(r(col), Attr(item, "Format")), "")
                Case "PageInfo"
                    If Not [Enum].TryParse(Attr(item, "PageInfo"), True, c.Info) Then c.Info = PageInfo.NumberOfTotal
                    c.Text = Attr(item, "Format")
                Case Else
                    Continue For
            End Select
            x = c.X + c.Width
            l.Cells.Add(c)
        Next
        l.Height = Math.Max(Num(band, "Height"), If(l.Cells.Count = 0, 0, l.Cells.Max(Function(c) c.Y + If(c.Height > 0, c.Height, PlainDocument.LineHeight(c.Font)))))
        If l.Height > 0 Then lines.Add(l)
    End Sub

    ''' <summary>The row a field reads: the current row, or for another table its parent row, else that table's first row.</summary>
    Private Shared Function RowOf(row As DataRow, member As String) As DataRow
        If String.IsNullOrEmpty(member) OrElse row Is Nothing OrElse row.Table.TableName = member Then Return row
        Dim rel As DataRelation = row.Table.ParentRelations.Cast(Of DataRelation).FirstOrDefault(Function(x) x.ParentTable.TableName = member)
        If rel IsNot Nothing Then Return row.GetParentRow(rel)
        Dim ds As DataSet = row.Table.DataSet
        If ds Is Nothing OrElse Not ds.Tables.Contains(member) OrElse ds.Tables(member).Rows.Count = 0 Then Return Nothing
        Return ds.Tables(member).Rows(0)
    End Function

    Friend Shared Function Attr(e As XElement, name As String) As String
        Return If(CStr(e.Attribute(name)), "")
    End Function

    Private Shared Function Num(e As XElement, name As String) As Single
        Return CSng(Val(Attr(e, name)))
    End Function

    Private Shared Function FontOf(e As XElement) As Font
        Dim size As Single = Num(e, "FontSize")
        Dim bold As Boolean = Attr(e, "Bold").ToLower = "true"
        If size <= 0 AndAlso Not bold Then Return PlainDocument.BodyFont
        Return New Font("Arial", If(size > 0, size, 9), If(bold, FontStyle.Bold, FontStyle.Regular))
    End Function

    Private Shared Function AlignOf(e As XElement) As BrickAlignment
        Dim a As BrickAlignment = BrickAlignment.Near
        [Enum].TryParse(Attr(e, "Align"), True, a)
        Return a
    End Function
#End Region

    Public Overridable Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
    End Sub
    Public Overridable Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
    End Sub
End Class

Public Class XtraReportBase
    Inherits Band
    Public Property DataSource As Object
    ''' <summary>The table of a DataSet the Detail band runs over (read from and written to the layout).</summary>
    Public Property DataMember As String
    Public ReadOnly Property Bands As New BandCollection
End Class

End Namespace
