' Stand-in for the DevExpress report designer (the control suite cannot be had here): a plain dialog that makes a
' .repx layout (see Reports.vb) from the tables and fields of the report's DataSource: title, orientation, main table,
' and the fields of each table (other tables as detail reports, under each main row when related).
Imports System.Text.RegularExpressions
Imports System.Xml.Linq

Namespace DevExpress.XtraReports.UI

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
            txtTitel.Text = root.Elements("ReportHeader").Elements("Label").Select(Function(l) XtraReport.Attr(l, "Text")).FirstOrDefault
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

    ''' <summary>Table|column of every field in the layout, by the table each band runs over.</summary>
    Private Sub Collect(band As XElement, member As String, used As HashSet(Of String))
        Dim name As String = If(member, "").Substring(If(member, "").LastIndexOf("."c) + 1)
        Dim t As DataTable = _Tables.FirstOrDefault(Function(x) x.TableName = name)
        If t Is Nothing Then t = _Tables.SelectMany(Function(x) x.ChildRelations.Cast(Of DataRelation)).Where(Function(r) r.RelationName = name).Select(Function(r) r.ChildTable).FirstOrDefault
        If t Is Nothing AndAlso name = "" AndAlso _Tables.Count > 0 Then t = _Tables(0)
        If t IsNot Nothing Then
            For Each f In band.Elements("Detail").Elements("Field")
                For Each m As Match In Regex.Matches(XtraReport.Attr(f, "Expression"), "\[([^\]]+)\]")
                    used.Add(t.TableName & "|" & m.Groups(1).Value)
                Next
            Next
        End If
        For Each s In band.Elements("DetailReport")
            Collect(s, XtraReport.Attr(s, "DataMember"), used)
        Next
    End Sub

    ''' <summary>The new layout: title and date, the main table's fields per row, the other tables as detail reports, page numbers.</summary>
    Private Sub Apply()
        If _Tables.Count = 0 Then Return
        Dim main As DataTable = _Tables(Math.Max(0, cbHaupttabelle.SelectedIndex))
        Dim root As New XElement("Report", New XAttribute("DataMember", main.TableName), New XAttribute("Landscape", ckQuerformat.Checked.ToString.ToLower), New XAttribute("PaperKind", "A4"),
            New XElement("ReportHeader", New XElement("Label", New XAttribute("Text", txtTitel.Text), New XAttribute("Size", "14"), New XAttribute("Bold", "true")),
                         New XElement("PageInfo", New XAttribute("Kind", "DateTime"))),
            New XElement("Detail", Fields(main)))
        For Each t In _Tables.Where(Function(x) x IsNot main)
            Dim f = Fields(t)
            If f.Count = 0 Then Continue For
            Dim rel As DataRelation = main.ChildRelations.Cast(Of DataRelation).FirstOrDefault(Function(r) r.ChildTable Is t)
            root.Add(New XElement("DetailReport", New XAttribute("DataMember", If(rel Is Nothing, t.TableName, main.TableName & "." & rel.RelationName)),
                                  New XElement("ReportHeader", New XElement("Label", New XAttribute("Text", t.TableName), New XAttribute("Bold", "true"))),
                                  New XElement("Detail", f)))
        Next
        root.Add(New XElement("PageFooter", New XElement("PageInfo", New XAttribute("Kind", "NumberOfTotal"), New XAttribute("Format", "Seite {0} von {1}"), New XAttribute("Align", "Far"))))
        _Report.Layout = root
        _Report.DataMember = main.TableName
        _Report.PrintingSystem.Document = Nothing
    End Sub

    Private Function Fields(t As DataTable) As List(Of XElement)
        Dim tn As TreeNode = tvFelder.Nodes.Cast(Of TreeNode).First(Function(n) n.Tag Is t)
        Return tn.Nodes.Cast(Of TreeNode).Where(Function(n) n.Checked).Select(Function(n) New XElement("Field", New XAttribute("Expression", "[" & n.Text & "]"), New XAttribute("Caption", DirectCast(n.Tag, DataColumn).Caption))).ToList
    End Function
End Class

End Namespace
