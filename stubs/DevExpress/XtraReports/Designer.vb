' Stand-in for the DevExpress report designer (the control suite cannot be had here): a plain dialog that makes a
' .repx layout (see Reports.vb) from the tables and fields of the report's DataSource: title, orientation, main table,
' and the fields of each table (other tables as detail reports, under each main row when related).
Imports System.Xml.Linq

Namespace DevExpress.XtraReports.UI

''' <summary>
''' A plain dialog stands in for the DevExpress report designer, which edits bands and controls
''' visually. The constructor puts the tables of the report's DataSource into a main-table list and
''' a checkable field tree. When the report already has a layout, the constructor presets the title,
''' orientation and checked fields from it through Collect. On OK, Apply rebuilds the whole layout
''' from these choices, which replaces any hand-made bands or items.
''' </summary>
Friend Class ReportDesignForm
    Inherits Form
    Private ReadOnly _Report As XtraReport
    Private ReadOnly _Tables As New List(Of DataTable)
    Private ReadOnly txtTitel As New TextBox With {.Name = "txtTitel", .Location = New Point(110, 10), .Width = 360}
    Private ReadOnly cbHaupttabelle As New ComboBox With {.Name = "cbHaupttabelle", .Location = New Point(110, 40), .Width = 220, .DropDownStyle = ComboBoxStyle.DropDownList}
    Private ReadOnly ckQuerformat As New CheckBox With {.Name = "ckQuerformat", .Text = "Querformat", .Location = New Point(350, 40), .AutoSize = True}
    Private ReadOnly tvFelder As New TreeView With {.Name = "tvFelder", .CheckBoxes = True, .Location = New Point(10, 75), .Size = New Size(460, 330), .Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right}

    Public Sub New(report As XtraReport)
        _Report = report
        Name = "ReportDesignForm"
        Text = "Berichtsdesigner - " & report.Name
        ClientSize = New Size(480, 450)
        Dim ds As DataSet = TryCast(report.DataSource, DataSet)
        If ds IsNot Nothing Then _Tables.AddRange(ds.Tables.Cast(Of DataTable))
        If TypeOf report.DataSource Is DataTable Then _Tables.Add(DirectCast(report.DataSource, DataTable))
        If TypeOf report.DataSource Is DataView Then _Tables.Add(DirectCast(report.DataSource, DataView).Table)

        ' An existing layout presets title, orientation, main table and the fields; a new one offers every field.
        Dim root As XElement = report.Layout
        Dim used As New HashSet(Of String)
        If root IsNot Nothing Then
            txtTitel.Text = XtraReport.BandsOf(root, "ReportHeader").Elements("Label").Select(Function(l) XtraReport.Attr(l, "Text")).FirstOrDefault
            ckQuerformat.Checked = XtraReport.Attr(root, "Landscape").ToLower = "true"
            Collect(root, report.DataMember, used)
        Else
            txtTitel.Text = If(ds IsNot Nothing AndAlso ds.DataSetName <> "NewDataSet", ds.DataSetName, report.Name)
        End If
        For Each t In _Tables
            cbHaupttabelle.Items.Add(t.TableName)
            Dim tn As TreeNode = tvFelder.Nodes.Add(t.TableName)
            tn.Tag = t
            For Each c As DataColumn In t.Columns
                Dim cn As TreeNode = tn.Nodes.Add(c.ColumnName)
                cn.Tag = c
                cn.Checked = root Is Nothing OrElse used.Contains(t.TableName & "|" & c.ColumnName)
            Next
            tn.Checked = tn.Nodes.Cast(Of TreeNode).Any(Function(n) n.Checked)
        Next
        If _Tables.Count > 0 Then cbHaupttabelle.SelectedIndex = Math.Max(0, _Tables.FindIndex(Function(t) t.TableName = report.DataMember))
        tvFelder.ExpandAll()
        AddHandler tvFelder.AfterCheck, Sub(s, e)
                                            If e.Action <> TreeViewAction.Unknown AndAlso TypeOf e.Node.Tag Is DataTable Then
                                                For Each n As TreeNode In e.Node.Nodes
                                                    n.Checked = e.Node.Checked
                                                Next
                                            End If
                                        End Sub
        Dim ok As New Button With {.Name = "btnOK", .Text = "OK", .DialogResult = DialogResult.OK, .Location = New Point(300, 415), .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right}
        Dim abbrechen As New Button With {.Name = "btnAbbrechen", .Text = "Abbrechen", .DialogResult = DialogResult.Cancel, .Location = New Point(390, 415), .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right}
        AddHandler ok.Click, Sub() Apply()
        Controls.AddRange(New Control() {New Label With {.Text = "Titel:", .Location = New Point(10, 13), .AutoSize = True}, txtTitel,
                          New Label With {.Text = "Haupttabelle:", .Location = New Point(10, 43), .AutoSize = True}, cbHaupttabelle, ckQuerformat, tvFelder, ok, abbrechen})
        AcceptButton = ok
        CancelButton = abbrechen
    End Sub

    ''' <summary>Table|column of every field in the layout's Detail bands, by the table each band runs over.</summary>
    Private Sub Collect(band As XElement, member As String, used As HashSet(Of String))
        Dim name As String = If(member, "").Substring(If(member, "").LastIndexOf("."c) + 1)
        Dim t As DataTable = _Tables.FirstOrDefault(Function(x) x.TableName = name)
        If t Is Nothing Then t = _Tables.SelectMany(Function(x) x.ChildRelations.Cast(Of DataRelation)).Where(Function(r) r.RelationName = name).Select(Function(r) r.ChildTable).FirstOrDefault
        If t Is Nothing AndAlso name = "" AndAlso _Tables.Count > 0 Then t = _Tables(0)
        If t IsNot Nothing Then
            For Each f In XtraReport.BandsOf(band, "Detail").Elements("Field")
                used.Add(If(XtraReport.Attr(f, "DataMember") <> "", XtraReport.Attr(f, "DataMember"), t.TableName) & "|" & XtraReport.Attr(f, "DataField"))
            Next
        End If
        For Each s In XtraReport.BandsOf(band, "DetailReport")
            Collect(s, XtraReport.Attr(s, "DataMember"), used)
        Next
    End Sub

    ''' <summary>The new layout: title and date, the main table's captions on every page and its fields per row, the
    ''' other tables as detail reports (captions, then fields, indented), page numbers.</summary>
    Private Sub Apply()
        If _Tables.Count = 0 Then Return
        Dim main As DataTable = _Tables(Math.Max(0, cbHaupttabelle.SelectedIndex))
        Dim root As New XElement("XtraReport", New XAttribute("Name", If(_Report.Name, "")), New XAttribute("DataMember", main.TableName),
            New XAttribute("Landscape", ckQuerformat.Checked.ToString.ToLower), New XAttribute("PaperKind", "A4"),
            Band("ReportHeader", 60, Item("Label", 0, 0, 500, 25, "Text", txtTitel.Text, "FontSize", "14", "Bold", "true"), Item("PageInfo", 0, 30, 200, 20, "PageInfo", "DateTime")))
        Dim cols = Checked(main)
        root.Add(Band("PageHeader", 20, Row(cols, 0, Function(c) Item("Label", 0, 0, 0, 20, "Text", c.Caption, "Bold", "true"))))
        root.Add(Band("Detail", 20, Row(cols, 0, Function(c) Item("Field", 0, 0, 0, 20, "DataField", c.ColumnName))))
        For Each t In _Tables.Where(Function(x) x IsNot main)
            cols = Checked(t)
            If cols.Count = 0 Then Continue For
            Dim rel As DataRelation = main.ChildRelations.Cast(Of DataRelation).FirstOrDefault(Function(r) r.ChildTable Is t)
            root.Add(New XElement("Band", New XAttribute("Kind", "DetailReport"), New XAttribute("DataMember", If(rel Is Nothing, t.TableName, main.TableName & "." & rel.RelationName)),
                                  Band("ReportHeader", 20, Row(cols, 25, Function(c) Item("Label", 0, 0, 0, 20, "Text", c.Caption, "Bold", "true"))),
                                  Band("Detail", 20, Row(cols, 25, Function(c) Item("Field", 0, 0, 0, 20, "DataField", c.ColumnName)))))
        Next
        root.Add(Band("PageFooter", 20, Item("PageInfo", 0, 0, 200, 20, "Format", "Seite {0} von {1}")))
        _Report.Layout = root
        _Report.DataMember = main.TableName
        ' Clearing the laid-out document makes the next print or preview call CreateDocument again
        ' with the new layout.
        _Report.PrintingSystem.Document = Nothing
    End Sub

    Private Function Checked(t As DataTable) As List(Of DataColumn)
        Dim tn As TreeNode = tvFelder.Nodes.Cast(Of TreeNode).First(Function(n) n.Tag Is t)
        Return tn.Nodes.Cast(Of TreeNode).Where(Function(n) n.Checked).Select(Function(n) DirectCast(n.Tag, DataColumn)).ToList
    End Function

    ''' <summary>Items side by side from indent, sharing the page width (at least 60 each).</summary>
    Private Function Row(cols As List(Of DataColumn), indent As Integer, make As Func(Of DataColumn, XElement)) As List(Of XElement)
        ' Each column gets the paper width less 200 and the indent, shared out. Portrait with
        ' three columns and no indent gives (827 - 200) \ 3 = 209. Twelve columns give 52, which
        ' is raised to 60, so the row then runs wider than the page.
        Dim w As Integer = If(cols.Count = 0, 0, Math.Max(60, ((If(ckQuerformat.Checked, 1169, 827) - 200) - indent) \ cols.Count))
        Return cols.Select(Function(c, i)
                               Dim e As XElement = make(c)
                               e.SetAttributeValue("Left", indent + i * w)
                               e.SetAttributeValue("Width", w)
                               Return e
                           End Function).ToList
    End Function

    Private Shared Function Band(kind As String, height As Integer, ParamArray items() As Object) As XElement
        Return New XElement("Band", New XAttribute("Kind", kind), New XAttribute("Height", height), items)
    End Function

    Private Shared Function Item(name As String, left As Integer, top As Integer, width As Integer, height As Integer, ParamArray attrs() As String) As XElement
        Dim e As New XElement(name, New XAttribute("Left", left), New XAttribute("Top", top), New XAttribute("Width", width), New XAttribute("Height", height))
        For i As Integer = 0 To attrs.Length - 2 Step 2
            e.SetAttributeValue(attrs(i), attrs(i + 1))
        Next
        Return e
    End Function
End Class

End Namespace
