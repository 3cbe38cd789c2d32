' Stand-in for the DevExpress grid layout serializer (the control suite cannot be had here): a view's columns (visibility, order, width), sort, grouping, filter, bands and view options as a small XML of its own, to files and streams.
Imports System.IO
Imports System.Xml
Imports DevExpress.Data
Imports DevExpress.Utils
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraGrid.Views.Grid

Namespace DevExpress.XtraGrid.Views.Base

Partial Public Class ColumnView

    ''' <summary>Writes the layout as &lt;GridLayout&gt; XML (no BOM, no declaration).</summary>
    Public Overrides Sub SaveLayoutToStream(stream As Stream, options As OptionsLayoutBase)
        ' The options argument is ignored, so every part below is always written; DevExpress saves
        ' only what the OptionsLayoutBase selects. The XML is this stub's own GridLayout format,
        ' not the DevExpress layout format, so the restore below only reads files written here.
        Dim v = S
        v.NormalizeColumns()
        Dim doc As New XmlDocument
        Dim root = doc.AppendChild(doc.CreateElement("GridLayout"))
        Dim el = Function(name As String, attrs As Object()) As XmlElement
                     Dim e = doc.CreateElement(name)
                     For i = 0 To attrs.Length - 2 Step 2
                         e.SetAttribute(CStr(attrs(i)), Convert.ToString(attrs(i + 1), Globalization.CultureInfo.InvariantCulture))
                     Next
                     root.AppendChild(e)
                     Return e
                 End Function
        CType(root, XmlElement).SetAttribute("view", Name)
        For Each c As GridColumn In v._columns
            el("Column", {"name", c.Name, "field", c.FieldName, "visible", c.Visible, "index", c.VisibleIndex, "width", c.Width})
        Next
        For Each si In v._sortInfo
            el("Sort", {"name", si.Column.Name, "field", si.Column.FieldName, "order", si.SortOrder})
        Next
        el("Group", {"count", v.GroupCountInternal})
        el("Filter", {"enabled", v._filterEnabled}).InnerText = v._filterString
        For Each c As GridColumn In v._columns.Where(Function(x) x.FilterInfo.FilterString <> "")
            el("ColumnFilter", {"name", c.Name, "field", c.FieldName}).InnerText = c.FilterInfo.FilterString
        Next
        Dim bv = TryCast(v, BandedGridView)
        If bv IsNot Nothing Then
            For Each b In bv.Bands
                el("Band", {"name", b.Name, "visible", b.Visible, "index", b.VisibleIndex, "width", b.Width})
            Next
        End If
        Dim gv = TryCast(v, GridView)
        If gv IsNot Nothing Then
            With gv.OptionsView
                el("Options", {"groupPanel", .ShowGroupPanel, "autoFilterRow", .ShowAutoFilterRow, "footer", .ShowFooter, "columnHeaders", .ShowColumnHeaders})
            End With
        End If
        Using w = XmlWriter.Create(stream, New XmlWriterSettings With {.Encoding = New Text.UTF8Encoding(False), .OmitXmlDeclaration = True, .CloseOutput = False})
            doc.Save(w)
        End Using
    End Sub

    ''' <summary>Reads a layout written by SaveLayoutToStream; columns are matched by Name, else FieldName; unknown columns and foreign layouts are passed over.</summary>
    Public Overrides Sub RestoreLayoutFromStream(stream As Stream, options As OptionsLayoutBase)
        ' The options argument is ignored here too, whereas DevExpress restores only the parts the
        ' OptionsLayoutBase selects.
        Dim doc As New XmlDocument
        Try
            Using r = XmlReader.Create(stream, New XmlReaderSettings With {.CloseInput = False})
                doc.Load(r)
            End Using
        Catch ex As XmlException
            Return
        End Try
        Dim root = doc.DocumentElement
        If root Is Nothing OrElse root.Name <> "GridLayout" Then Return
        Dim v = S
        Dim inv = Globalization.CultureInfo.InvariantCulture
        Dim find = Function(e As XmlElement) As GridColumn
                       Dim n = e.GetAttribute("name")
                       Dim c = If(n <> "", v._columns.ColumnByName(n), Nothing)
                       Return If(c, v._columns.ColumnByFieldName(e.GetAttribute("field")))
                   End Function
        Dim bool = Function(e As XmlElement, a As String) String.Equals(e.GetAttribute(a), "True", StringComparison.OrdinalIgnoreCase)
        Dim int = Function(e As XmlElement, a As String) As Integer
                      Dim i As Integer
                      Return If(Integer.TryParse(e.GetAttribute(a), Globalization.NumberStyles.Integer, inv, i), i, -1)
                  End Function
        v.BeginInit()
        Try
            For Each e In root.SelectNodes("Column").Cast(Of XmlElement)
                Dim c = find(e)
                If c Is Nothing Then Continue For
                If int(e, "width") > 0 Then c.Width = int(e, "width")
                c.Visible = bool(e, "visible")
                If c.Visible Then c.VisibleIndex = int(e, "index")
            Next
            v._sortInfo.Clear()
            For Each e In root.SelectNodes("Sort").Cast(Of XmlElement)
                Dim c = find(e)
                Dim o As ColumnSortOrder
                If c IsNot Nothing AndAlso [Enum].TryParse(e.GetAttribute("order"), o) Then v._sortInfo.Add(New GridColumnSortInfo(c, o))
            Next
            Dim g = root.SelectSingleNode("Group")
            v._groupCount = If(g Is Nothing, 0, Math.Max(0, int(CType(g, XmlElement), "count")))
            Dim f = CType(root.SelectSingleNode("Filter"), XmlElement)
            For Each c As GridColumn In v._columns
                c.FilterInfo = Nothing
            Next
            If f IsNot Nothing Then
                v._filterString = f.InnerText
                v._filterEnabled = bool(f, "enabled")
            End If
            For Each e In root.SelectNodes("ColumnFilter").Cast(Of XmlElement)
                Dim c = find(e)
                If c IsNot Nothing Then c.FilterInfo = New ColumnFilterInfo(e.InnerText)
            Next
            Dim bv = TryCast(v, BandedGridView)
            If bv IsNot Nothing Then
                For Each e In root.SelectNodes("Band").Cast(Of XmlElement)
                    Dim b = bv.Bands.FirstOrDefault(Function(x) x.Name = e.GetAttribute("name"))
                    If b Is Nothing Then Continue For
                    b.Visible = bool(e, "visible")
                    If int(e, "index") >= 0 Then b.VisibleIndex = int(e, "index")
                    If int(e, "width") > 0 Then b.Width = int(e, "width")
                Next
            End If
            Dim gv = TryCast(v, GridView)
            Dim o2 = CType(root.SelectSingleNode("Options"), XmlElement)
            If gv IsNot Nothing AndAlso o2 IsNot Nothing Then
                With gv.OptionsView
                    .ShowGroupPanel = bool(o2, "groupPanel")
                    .ShowAutoFilterRow = bool(o2, "autoFilterRow")
                    .ShowFooter = bool(o2, "footer")
                    .ShowColumnHeaders = bool(o2, "columnHeaders")
                End With
            End If
        Finally
            v.EndInit()
            v.FilterChanged()
        End Try
    End Sub

End Class

End Namespace
