' Stand-in for DevExpress DevExpress.XtraReports.UI (the control suite cannot be had here): reports from plain .repx
' layouts (an XML of bands and fields, written by ReportDesignTool/SaveLayout and read by LoadLayout), laid out on
' pages of text lines by the printing stand-in (XtraPrinting/PlainDocument.vb).
'
' .repx format (all attributes optional):
'   <Report DataMember="table" Landscape="true|false" PaperKind="A4|A3|A5|Letter|Legal|Custom" PaperWidth=".." PaperHeight=".."
'           Margins="left,right,top,bottom">              sizes in hundredths of an inch
'     <ReportHeader>, <PageHeader>, <PageFooter>, <ReportFooter>: bands of items printed once / on every page
'     <Detail>: items printed for each row of the report's table (DataMember of the DataSet, else its first table)
'     <DetailReport DataMember="table|parent.relation"> (nested, with its own ReportHeader/Detail/DetailReport/ReportFooter):
'           rows of the related child table under each parent row; a table with no relation to the parent table is
'           printed once after the parent rows
'   Items: <Label Text="Auftrag [Nr]"/>                 a line; [Column] is the column's value in the current row
'          <Field Expression="[Menge]" Caption="Menge" Width="100" Format="{0:N2}"/>   consecutive fields form one table
'                  line, their captions a header line above a band's rows
'          <PageInfo Kind="None|DateTime|NumberOfTotal" Format="Seite {0} von {1}"/>
'          every item: Size="9" (points) Bold="true" Align="Near|Center|Far"
Imports System.Drawing.Printing
Imports System.IO
Imports System.Text.RegularExpressions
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
        Dim root As XElement = XDocument.Load(fileName).Root
        If root.Name.LocalName <> "Report" Then Throw New FormatException("Keine Berichtsvorlage: " & fileName)
        Layout = root
        SourceUrl = fileName
        DataMember = CStr(root.Attribute("DataMember"))
        PrintingSystem.Document = Nothing
    End Sub

    Public Sub SaveLayout(fileName As String)
        Dim root As New XElement(If(Layout, New XElement("Report")))
        If Not String.IsNullOrEmpty(DataMember) Then root.SetAttributeValue("DataMember", DataMember)
        root.Save(fileName)
    End Sub
#End Region

#Region "Document"
    ''' <summary>Lays out the bands with the rows of the DataSource.</summary>
    Public Sub CreateDocument()
        Dim root As XElement = If(Layout, New XElement("Report"))
        Dim d As New PlainDocument(PrintingSystem.ExportOptions) With {.Title = If(Name, "Bericht")}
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
        d.PaperSize = PlainDocument.SizeOf(kind, New Size(CInt(Val(Attr(root, "PaperWidth"))), CInt(Val(Attr(root, "PaperHeight")))))

        Dim table As DataTable = Nothing
        Dim rows As List(Of DataRow) = RootRows(table)
        For Each band In root.Elements
            Select Case band.Name.LocalName
                Case "ReportHeader" : AddBand(d, d.Body, band, rows.FirstOrDefault, 0)
                Case "PageHeader" : AddBand(d, d.PageHeader, band, rows.FirstOrDefault, 0)
                Case "PageFooter" : AddBand(d, d.PageFooter, band, rows.FirstOrDefault, 0)
            End Select
        Next
        Details(d, root, table, rows, 0)
        For Each band In root.Elements("ReportFooter")
            AddBand(d, d.Body, band, rows.LastOrDefault, 0)
        Next
        d.Paginate()
        PrintingSystem.Document = d
    End Sub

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
    Private Shared Sub Details(d As PlainDocument, container As XElement, table As DataTable, rows As List(Of DataRow), indent As Single)
        Dim detail As XElement = container.Element("Detail")
        If detail IsNot Nothing AndAlso rows.Count > 0 Then
            Dim fields = detail.Elements("Field").ToList
            If fields.Any(Function(f) Attr(f, "Caption") <> "") Then
                Dim l As PlainLine = d.RowLine(fields.Select(Function(f) Attr(f, "Caption")).ToArray, FieldWidths(d, fields, indent), indent, PlainDocument.BoldFont, fields.Select(AddressOf AlignOf).ToList)
                l.Rule = True
                d.Body.Add(l)
            End If
        End If
        Dim subs = container.Elements("DetailReport").Select(Function(s)
                                                                  Dim rel As DataRelation = Nothing
                                                                  Dim t As DataTable = Resolve(table, Attr(s, "DataMember"), rel)
                                                                  Return New With {.Band = s, .Table = t, .Rel = rel}
                                                              End Function).Where(Function(s) s.Table IsNot Nothing).ToList
        For Each r In rows
            If detail IsNot Nothing Then AddBand(d, d.Body, detail, r, indent)
            For Each s In subs.Where(Function(x) x.Rel IsNot Nothing)
                Section(d, s.Band, s.Table, r.GetChildRows(s.Rel).ToList, indent + 25)
            Next
        Next
        For Each s In subs.Where(Function(x) x.Rel Is Nothing)
            Section(d, s.Band, s.Table, s.Table.DefaultView.Cast(Of DataRowView).Select(Function(v) v.Row).ToList, indent)
        Next
    End Sub

    Private Shared Sub Section(d As PlainDocument, band As XElement, table As DataTable, rows As List(Of DataRow), indent As Single)
        If rows.Count = 0 Then Return
        For Each h In band.Elements("ReportHeader")
            AddBand(d, d.Body, h, rows(0), indent)
        Next
        Details(d, band, table, rows, indent)
        For Each f In band.Elements("ReportFooter")
            AddBand(d, d.Body, f, rows(rows.Count - 1), indent)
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

    ''' <summary>The items of a band for one row: labels and page infos as lines, consecutive fields as one table line.</summary>
    Private Shared Sub AddBand(d As PlainDocument, lines As List(Of PlainLine), band As XElement, row As DataRow, indent As Single)
        Dim fields As New List(Of XElement)
        Dim flush = Sub()
                        If fields.Count = 0 Then Return
                        Dim l As PlainLine = d.RowLine(fields.Select(Function(f) Eval(Attr(f, "Expression"), row, Attr(f, "Format"))).ToArray, FieldWidths(d, fields, indent), indent, FontOf(fields(0)), fields.Select(AddressOf AlignOf).ToList)
                        lines.Add(l)
                        fields.Clear()
                    End Sub
        For Each item In band.Elements
            Select Case item.Name.LocalName
                Case "Field"
                    fields.Add(item)
                Case "Label"
                    flush()
                    d.AddText(lines, Eval(Attr(item, "Text"), row, Attr(item, "Format")), FontOf(item), AlignOf(item), PageInfo.None, indent)
                Case "PageInfo"
                    flush()
                    Dim kind As PageInfo = PageInfo.None
                    [Enum].TryParse(Attr(item, "Kind"), True, kind)
                    d.AddText(lines, Attr(item, "Format"), FontOf(item), AlignOf(item), kind, indent)
            End Select
        Next
        flush()
    End Sub

    ''' <summary>Field widths: as given, the rest sharing the remaining width; shrunk to the page width.</summary>
    Private Shared Function FieldWidths(d As PlainDocument, fields As List(Of XElement), indent As Single) As Single()
        Dim given = fields.Select(Function(f) CSng(Val(Attr(f, "Width")))).ToList
        Dim missing As Integer = given.Where(Function(w) w <= 0).Count
        Dim share As Single = If(missing = 0, 0, Math.Max(50, (d.ContentWidth - indent - given.Sum) / missing))
        Return d.Columns(given.Select(Function(w) If(w > 0, w, share)).ToList, indent, False)
    End Function

    ''' <summary>Replaces each [Column] by the row's value (formatted).</summary>
    Private Shared Function Eval(expr As String, row As DataRow, fmt As String) As String
        Return Regex.Replace(expr, "\[([^\]]+)\]", Function(mt) If(row IsNot Nothing AndAlso row.Table.Columns.Contains(mt.Groups(1).Value), PlainDocument.FormatValue(row(mt.Groups(1).Value), fmt), ""))
    End Function

    Friend Shared Function Attr(e As XElement, name As String) As String
        Return If(CStr(e.Attribute(name)), "")
    End Function

    Private Shared Function FontOf(e As XElement) As Font
        Dim size As Single = CSng(Val(Attr(e, "Size")))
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
