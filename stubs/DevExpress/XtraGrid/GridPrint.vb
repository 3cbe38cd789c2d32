' Stand-in for the DevExpress grid's printing and export (the control suite cannot be had here): the grid as shown (visible columns, filter, sort, groups, open or all details, summaries, condition colours) as print rows, printed/previewed through System.Drawing.Printing and exported to .xls/.xlsx through NPOI.
Imports System.Drawing.Printing
Imports System.IO
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Card
Imports DevExpress.XtraGrid.Views.Grid
Imports NPOI.SS.UserModel

Namespace DevExpress.XtraGrid

Friend Enum GridPrintRowKind
    Header
    Data
    Group
    Footer
End Enum

''' <summary>One printed line: column captions, a data row's display texts and colours, a group caption or the summaries; Level indents details.</summary>
Friend Class GridPrintRow
    Public Kind As GridPrintRowKind
    Public Level As Integer
    Public Cells As String()
    Public Values As Object()
    Public Widths As Integer()
    Public BackColors As Color()
    Public ForeColors As Color()
End Class

Partial Public Class GridControl

    ''' <summary>
    ''' Always True in this stub, since printing goes through System.Drawing.Printing. In DevExpress
    ''' it is False when the printing library cannot be loaded.
    ''' </summary>
    Public Shared ReadOnly Property IsPrintingAvailable As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>The main view as printed: header, rows (groups expanded), details by OptionsPrint.PrintDetails/ExpandAllDetails, footer summaries.</summary>
    Friend Function GetPrintRows() As List(Of GridPrintRow)
        Dim res As New List(Of GridPrintRow)
        Dim mv = TryCast(_mainView, ColumnView)
        If mv IsNot Nothing Then AppendPrintRows(mv, 0, res, True)
        Return res
    End Function

    Private Sub AppendPrintRows(v As ColumnView, level As Integer, res As List(Of GridPrintRow), withDetails As Boolean)
        Dim cols = v.GetVisibleColumns()
        Dim po As ViewPrintOptionsBase = If(TypeOf v.S Is GridView, CType(CType(v.S, GridView).OptionsPrint, ViewPrintOptionsBase), If(TypeOf v.S Is CardView, CType(v.S, CardView).OptionsPrint, Nothing))
        Dim widths = cols.Select(Function(c) c.Width).ToArray
        res.Add(New GridPrintRow With {.Kind = GridPrintRowKind.Header, .Level = level, .Cells = cols.Select(Function(c) c.GetCaption()).ToArray, .Widths = widths})
        Dim addData = Sub(h As Integer)
                          Dim row As New GridPrintRow With {.Kind = GridPrintRowKind.Data, .Level = level, .Widths = widths,
                              .Cells = New String(cols.Count - 1) {}, .Values = New Object(cols.Count - 1) {}, .BackColors = New Color(cols.Count - 1) {}, .ForeColors = New Color(cols.Count - 1) {}}
                          For i = 0 To cols.Count - 1
                              Dim a As New Utils.AppearanceObject
                              ColumnView.Merge(a, cols(i).AppearanceCell, True)
                              ColumnView.Merge(a, v.GetCellAppearance(h, cols(i), True), True)
                              row.Values(i) = v.GetRowCellValue(h, cols(i))
                              row.Cells(i) = v.FormatCell(cols(i), row.Values(i))
                              row.BackColors(i) = a.BackColor
                              row.ForeColors(i) = a.ForeColor
                          Next
                          res.Add(row)
                          Dim r = v.GetDataRow(h)
                          If withDetails AndAlso po IsNot Nothing AndAlso po.PrintDetails AndAlso r IsNot Nothing Then
                              For Each rel As DataRelation In r.Table.ChildRelations
                                  Dim d = If(po.ExpandAllDetails, v.GetOrMakeDetail(r, rel), v.GetDetail(r, rel))
                                  If d IsNot Nothing Then AppendPrintRows(d, level + 1, res, True)
                              Next
                          End If
                      End Sub
        Dim rows = v.DataRows
        If v.IsGrouped Then
            Dim h = -1
            While v.IsGroupRow(h)
                Dim g = v.GetGroup(h)
                res.Add(New GridPrintRow With {.Kind = GridPrintRowKind.Group, .Level = level, .Cells = {New String(" "c, g.Level * 4) & v.GroupText(g)}, .Widths = {widths.Sum}})
                If g.Children.Count = 0 Then
                    For i = g.FirstRow To g.FirstRow + g.Count - 1
                        addData(i)
                    Next
                End If
                h -= 1
            End While
        Else
            For i = 0 To rows.Count - 1
                addData(i)
            Next
        End If
        Dim gv = TryCast(v.S, GridView)
        If gv IsNot Nothing AndAlso gv.OptionsView.ShowFooter AndAlso gv.OptionsPrint.PrintFooter AndAlso cols.Any(Function(c) c.Summary.Count > 0) Then
            res.Add(New GridPrintRow With {.Kind = GridPrintRowKind.Footer, .Level = level, .Widths = widths,
                    .Cells = cols.Select(Function(c) String.Join(" ", c.Summary.Select(Function(s) s.GetText(rows, c.FieldName)))).ToArray})
        End If
    End Sub

    ''' <summary>A print document of the grid as shown; the printing system can add its own margins, page settings and PrintPage handlers.</summary>
    Friend Function CreatePrintDocument() As GridPrintDocument
        Return New GridPrintDocument With {.Rows = GetPrintRows(), .DocumentName = If(Name, "Grid")}
    End Function

    ''' <summary>Prints the grid on the default printer.</summary>
    Public Sub Print()
        Using doc = CreatePrintDocument()
            doc.Print()
        End Using
    End Sub
    Public Sub PrintDialog()
        Using doc = CreatePrintDocument(), dlg As New System.Windows.Forms.PrintDialog With {.Document = doc, .UseEXDialog = True}
            If dlg.ShowDialog = DialogResult.OK Then doc.Print()
        End Using
    End Sub
    ''' <summary>Shows a print preview of the grid on A4 pages (returns at once); its Print button prints on the default printer.</summary>
    Public Sub ShowPrintPreview()
        Dim doc = CreatePrintDocument()
        ' This preview always lays out portrait pages of 827 by 1169 hundredths of an inch (A4)
        ' with half-inch margins, and the user cannot change them. The DevExpress preview takes
        ' its page settings from the printing system and lets the user change them.
        Dim f As New PrintPreviewForm(doc.RenderPages(New Size(827, 1169), New Margins(50, 50, 50, 50), False), If(Name, ""), AddressOf doc.Print)
        AddHandler f.FormClosed, Sub() doc.Dispose()
        f.Show()
    End Sub
    Public Sub ShowRibbonPrintPreview()
        ' Shows the same plain preview as ShowPrintPreview. DevExpress shows a preview window with
        ' a ribbon instead.
        ShowPrintPreview()
    End Sub

#Region "Export"
    ''' <summary>Writes the main view's shown rows and columns (header = captions) as an Excel 97-2003 workbook.</summary>
    Public Sub ExportToXls(filePath As String)
        Export(New NPOI.HSSF.UserModel.HSSFWorkbook, filePath)
    End Sub
    ''' <summary>Writes the main view's shown rows and columns (header = captions) as an Excel workbook (.xlsx).</summary>
    Public Sub ExportToXlsx(filePath As String)
        Export(New NPOI.XSSF.UserModel.XSSFWorkbook, filePath)
    End Sub

    Private Sub Export(wb As IWorkbook, filePath As String)
        Dim sh = wb.CreateSheet(If(String.IsNullOrEmpty(Name), "Sheet1", Name))
        Dim bold = wb.CreateFont()
        bold.IsBold = True
        Dim hs = wb.CreateCellStyle()
        hs.SetFont(bold)
        Dim ds = wb.CreateCellStyle()
        ds.DataFormat = wb.CreateDataFormat().GetFormat("dd.mm.yyyy")
        Dim dts = wb.CreateCellStyle()
        dts.DataFormat = wb.CreateDataFormat().GetFormat("dd.mm.yyyy hh:mm")
        Dim n = 0
        Dim mv = TryCast(_mainView, ColumnView)
        Dim res As New List(Of GridPrintRow)
        If mv IsNot Nothing Then AppendPrintRows(mv, 0, res, False)
        Dim cols = If(mv Is Nothing, New List(Of GridColumn), mv.GetVisibleColumns())
        For Each pr In res
            Dim xr = sh.CreateRow(n)
            n += 1
            For i = 0 To pr.Cells.Length - 1
                Dim cell = xr.CreateCell(i)
                Dim v = If(pr.Values Is Nothing, Nothing, pr.Values(i))
                Dim plain = pr.Kind <> GridPrintRowKind.Data OrElse v Is Nothing OrElse TypeOf v Is DBNull OrElse cols(i).ColumnEdit IsNot Nothing AndAlso Not TypeOf cols(i).ColumnEdit Is Global.DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
                If pr.Kind = GridPrintRowKind.Data AndAlso TypeOf v Is Boolean Then
                    cell.SetCellValue(CBool(v))
                ElseIf plain OrElse TypeOf v Is String Then
                    cell.SetCellValue(pr.Cells(i))
                    If pr.Kind <> GridPrintRowKind.Data Then cell.CellStyle = hs
                ElseIf TypeOf v Is Date Then
                    cell.SetCellValue(CDate(v))
                    cell.CellStyle = If(CDate(v).TimeOfDay = TimeSpan.Zero, ds, dts)
                ElseIf TypeOf v Is IConvertible AndAlso Type.GetTypeCode(v.GetType) >= TypeCode.SByte AndAlso Type.GetTypeCode(v.GetType) <= TypeCode.Decimal Then
                    cell.SetCellValue(Convert.ToDouble(v))
                Else
                    cell.SetCellValue(pr.Cells(i))
                End If
            Next
        Next
        For i = 0 To cols.Count - 1
            sh.SetColumnWidth(i, Math.Min(255, Math.Max(4, cols(i).Width \ 7)) * 256)
        Next
        Using fs As New FileStream(filePath, FileMode.Create, FileAccess.Write)
            wb.Write(fs)
        End Using
    End Sub
#End Region

End Class

''' <summary>Prints grid print rows as a plain table inside the page margins, page after page.</summary>
Friend Class GridPrintDocument
    Inherits PrintDocument
    Public Rows As New List(Of GridPrintRow)
    Public Property Font As New Font("Arial", 8)
    Private _next As Integer

    ''' <summary>Draws the pages into bitmaps (size and margins in hundredths of an inch), without a printer.</summary>
    Friend Function RenderPages(paper As Size, margins As Margins, landscape As Boolean) As List(Of Bitmap)
        Dim w = If(landscape, paper.Height, paper.Width), h = If(landscape, paper.Width, paper.Height)
        Dim pages As New List(Of Bitmap)
        OnBeginPrint(New PrintEventArgs)
        Dim more = True
        While more AndAlso pages.Count < 1000
            Dim bmp As New Bitmap(w, h)
            Using g = Graphics.FromImage(bmp)
                g.Clear(Color.White)
                Dim e As New PrintPageEventArgs(g, New Rectangle(margins.Left, margins.Top, w - margins.Left - margins.Right, h - margins.Top - margins.Bottom), New Rectangle(0, 0, w, h), Nothing)
                OnPrintPage(e)
                more = e.HasMorePages
            End Using
            pages.Add(bmp)
        End While
        Return pages
    End Function

    Protected Overrides Sub OnBeginPrint(e As PrintEventArgs)
        MyBase.OnBeginPrint(e)
        _next = 0
    End Sub

    Protected Overrides Sub OnPrintPage(e As PrintPageEventArgs)
        MyBase.OnPrintPage(e)
        If e.Cancel Then Return
        Dim g = e.Graphics, b = e.MarginBounds
        Dim lh = CInt(Math.Ceiling(Font.GetHeight(g))) + 4
        Dim boldFont As New Font(Font, FontStyle.Bold)
        Dim sf As New StringFormat With {.Trimming = StringTrimming.EllipsisCharacter, .FormatFlags = StringFormatFlags.NoWrap, .LineAlignment = StringAlignment.Center}
        Dim y = b.Top
        While _next < Rows.Count
            If y + lh > b.Bottom Then
                e.HasMorePages = True
                Exit While
            End If
            Dim row = Rows(_next)
            Dim indent = row.Level * 20
            Dim total = Math.Max(1, row.Widths.Sum)
            Dim scale = Math.Min(1.0, (b.Width - indent) / total)
            Dim x As Single = b.Left + indent
            For i = 0 To row.Cells.Length - 1
                Dim w = CSng(If(i < row.Widths.Length, row.Widths(i), total) * scale)
                Dim rc As New RectangleF(x, y, w, lh)
                Dim back = If(row.BackColors Is Nothing, Color.Empty, row.BackColors(i))
                If row.Kind = GridPrintRowKind.Header OrElse row.Kind = GridPrintRowKind.Group Then back = Color.Gainsboro
                If Not back.IsEmpty Then
                    Using br As New SolidBrush(back)
                        g.FillRectangle(br, rc)
                    End Using
                End If
                If row.Kind <> GridPrintRowKind.Group Then g.DrawRectangle(Pens.Gray, rc.X, rc.Y, rc.Width, rc.Height)
                Dim fore = If(row.ForeColors Is Nothing OrElse row.ForeColors(i).IsEmpty, Color.Black, row.ForeColors(i))
                Using br As New SolidBrush(fore)
                    g.DrawString(If(row.Cells(i), ""), If(row.Kind = GridPrintRowKind.Data, Font, boldFont), br, New RectangleF(rc.X + 2, rc.Y, Math.Max(1, rc.Width - 4), rc.Height), sf)
                End Using
                x += w
            Next
            y += lh
            _next += 1
        End While
        boldFont.Dispose()
    End Sub
End Class

''' <summary>A plain print preview: the rendered pages one at a time, with page buttons and Print.</summary>
Friend Class PrintPreviewForm
    Inherits Form
    Private ReadOnly _pages As List(Of Bitmap)
    Private ReadOnly _box As New PictureBox With {.SizeMode = PictureBoxSizeMode.AutoSize}
    Private ReadOnly _label As New ToolStripLabel
    Private _page As Integer

    Public Sub New(pages As List(Of Bitmap), title As String, print As Action)
        _pages = pages
        Text = "Print Preview " & title
        Width = 900
        Height = 750
        Dim host As New Panel With {.Dock = DockStyle.Fill, .AutoScroll = True, .BackColor = Color.Gray}
        host.Controls.Add(_box)
        Dim bar As New ToolStrip With {.Dock = DockStyle.Top}
        bar.Items.Add("<", Nothing, Sub() ShowPage(_page - 1))
        bar.Items.Add(_label)
        bar.Items.Add(">", Nothing, Sub() ShowPage(_page + 1))
        bar.Items.Add("Print", Nothing, Sub()
                                              Try
                                                  print()
                                              Catch ex As Exception
                                                  MessageBox.Show(ex.Message, Text)
                                              End Try
                                          End Sub)
        bar.Items.Add("Close", Nothing, Sub() Close())
        Controls.Add(host)
        Controls.Add(bar)
        ShowPage(0)
    End Sub

    Public ReadOnly Property PageCount As Integer
        Get
            Return _pages.Count
        End Get
    End Property

    Public Sub ShowPage(i As Integer)
        If i < 0 OrElse i >= _pages.Count Then Return
        _page = i
        _box.Image = _pages(i)
        _label.Text = (i + 1) & " / " & _pages.Count
    End Sub

    Protected Overrides Sub OnFormClosed(e As FormClosedEventArgs)
        MyBase.OnFormClosed(e)
        _box.Image = Nothing
        For Each p In _pages
            p.Dispose()
        Next
    End Sub
End Class

End Namespace
