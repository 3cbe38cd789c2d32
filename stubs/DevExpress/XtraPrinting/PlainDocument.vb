' Stand-in for the DevExpress printing engine (the control suite cannot be had here): pages of plain text lines, a
' preview window, a printer dialog, printing through System.Drawing.Printing and a small PDF/text writer.
' A printer name ending in ".pdf" writes the pages as a PDF file of that name, one ending in ".txt" as plain text;
' with no printer name the default printer is $PRINTER (as for lpr), else the system default printer.
Imports System.Drawing.Printing
Imports System.IO
Imports System.Text
Imports System.Globalization

Namespace DevExpress.XtraPrinting

''' <summary>One text on a line; X and Width in hundredths of an inch from the left margin (Width 0 = to the right margin),
''' Y and Height from the line's top (Height 0 = the line's height).</summary>
Friend Class PlainCell
    Public Text As String
    Public X, Width, Y, Height As Single
    Public Font As Font = PlainDocument.BodyFont
    Public Alignment As BrickAlignment = BrickAlignment.Near
    Public Info As PageInfo = PageInfo.None
End Class

Friend Class PlainLine
    Public ReadOnly Cells As New List(Of PlainCell)
    Public Height As Single
    ''' <summary>A rule under the line (column captions).</summary>
    Public Rule As Boolean
End Class

''' <summary>A text placed on a page: rectangle in hundredths of an inch.</summary>
Friend Structure PlacedText
    Public Rect As RectangleF
    Public Text As String
    Public Font As Font
    Public Color As Color
    Public H, V As StringAlignment
    Public Rule As Boolean
End Structure

Friend Class PlainDocument
    Friend Shared ReadOnly BodyFont As New Font("Arial", 9)
    Friend Shared ReadOnly BoldFont As New Font("Arial", 9, FontStyle.Bold)
    Private Shared ReadOnly Measure As Graphics = CreateMeasure()

    Public PaperSize As Size = New Size(827, 1169)
    Public Landscape As Boolean
    Public Margins As New Margins(100, 100, 100, 100)
    Public PaperName As String
    Public Title As String = "Dokument"
    Public ReadOnly Options As ExportOptions
    ''' <summary>The preview commands set by PrintingSystemBase.SetCommandVisibility; CommandVisibility.None hides one.</summary>
    Public ReadOnly Commands As Dictionary(Of PrintingSystemCommand, CommandVisibility)
    Public ReadOnly HeaderBricks As New List(Of PageInfoBrick)
    Public ReadOnly FooterBricks As New List(Of PageInfoBrick)
    ''' <summary>Lines on the first page above the page header (report header).</summary>
    Public ReadOnly Lead As New List(Of PlainLine)
    Public ReadOnly PageHeader As New List(Of PlainLine)
    Public ReadOnly PageFooter As New List(Of PlainLine)
    Public ReadOnly Body As New List(Of PlainLine)
    Private _Pages As New List(Of List(Of PlainLine))

    Public Sub New(ps As PrintingSystemBase)
        Options = ps.ExportOptions
        Commands = ps.CommandVisibility
    End Sub

    Private Shared Function CreateMeasure() As Graphics
        Dim bmp As New Bitmap(1, 1)
        bmp.SetResolution(100, 100)
        Dim g As Graphics = Graphics.FromImage(bmp)
        g.PageUnit = GraphicsUnit.Pixel
        Return g
    End Function

#Region "Layout"
    ''' <summary>Paper size in hundredths of an inch (portrait); Custom takes the custom size, A4 when none is set.</summary>
    Public Shared Function SizeOf(kind As PaperKind, custom As Size) As Size
        Select Case kind
            Case PaperKind.A3 : Return New Size(1169, 1654)
            Case PaperKind.A5 : Return New Size(583, 827)
            Case PaperKind.Letter : Return New Size(850, 1100)
            Case PaperKind.Legal : Return New Size(850, 1400)
            Case PaperKind.Custom
                If custom.Width > 0 AndAlso custom.Height > 0 Then Return custom
        End Select
        Return New Size(827, 1169)
    End Function

    Public ReadOnly Property PageSize As Size
        Get
            Return If(Landscape, New Size(PaperSize.Height, PaperSize.Width), PaperSize)
        End Get
    End Property

    Public ReadOnly Property ContentWidth As Single
        Get
            Return Math.Max(50, PageSize.Width - Margins.Left - Margins.Right)
        End Get
    End Property

    Public ReadOnly Property PageCount As Integer
        Get
            Return _Pages.Count
        End Get
    End Property

    Public Shared Function LineHeight(f As Font) As Single
        Return f.SizeInPoints * 100 / 72 * 1.25F + 2
    End Function

    ''' <summary>A table across the page width (columns in proportion to their widths): a bold caption line with a rule
    ''' (into captionLines) and one line per row (into rowLines).</summary>
    Public Sub AddTable(captionLines As List(Of PlainLine), rowLines As List(Of PlainLine), captions As IList(Of String), widths As IList(Of Single), rows As IEnumerable(Of String()))
        If captions.Count = 0 Then Return
        Dim sum As Single = Math.Max(1, widths.Sum)
        Dim w() As Single = widths.Select(Function(x) x * ContentWidth / sum).ToArray
        Dim l As PlainLine = RowLine(captions.ToArray, w, BoldFont)
        l.Rule = True
        captionLines.Add(l)
        For Each r In rows
            rowLines.Add(RowLine(r, w, BodyFont))
        Next
    End Sub

    ''' <summary>One line of a table indented by indent (hundredths of an inch), its columns in proportion to widths across the rest of the page width.</summary>
    Public Sub AddRow(lines As List(Of PlainLine), texts() As String, widths As IList(Of Single), indent As Single, bold As Boolean, rule As Boolean)
        Dim sum As Single = Math.Max(1, widths.Sum)
        Dim l As PlainLine = RowLine(texts, widths.Select(Function(x) x * Math.Max(50, ContentWidth - indent) / sum).ToArray, If(bold, BoldFont, BodyFont))
        For Each c In l.Cells
            c.X += indent
        Next
        l.Rule = rule
        lines.Add(l)
    End Sub

    Private Shared Function RowLine(texts() As String, w() As Single, font As Font) As PlainLine
        Dim l As New PlainLine With {.Height = LineHeight(font)}
        Dim x As Single = 0
        For i As Integer = 0 To Math.Min(texts.Length, w.Length) - 1
            l.Cells.Add(New PlainCell With {.Text = texts(i), .X = x, .Width = w(i), .Font = font})
            x += w(i)
        Next
        Return l
    End Function

    ''' <summary>Display text of a value: the format ("{0:N2}" or "N2") when given, dates without time as short dates, booleans as X.</summary>
    Public Shared Function FormatValue(v As Object, fmt As String) As String
        If v Is Nothing OrElse IsDBNull(v) Then Return ""
        If Not String.IsNullOrEmpty(fmt) Then
            If fmt.Contains("{") Then Return String.Format(fmt, v)
            If TypeOf v Is IFormattable Then Return DirectCast(v, IFormattable).ToString(fmt, Nothing)
        End If
        If TypeOf v Is Date AndAlso DirectCast(v, Date).TimeOfDay = TimeSpan.Zero Then Return DirectCast(v, Date).ToShortDateString
        ' A Boolean cell prints as a check box in the suite; here it becomes an X for True and an
        ' empty text for False.
        If TypeOf v Is Boolean Then Return If(DirectCast(v, Boolean), "X", "")
        Return v.ToString
    End Function

    Public Shared Function PageInfoText(info As PageInfo, fmt As String, page As Integer, pages As Integer) As String
        Select Case info
            Case PageInfo.DateTime
                If String.IsNullOrEmpty(fmt) Then Return Now.ToString("g")
                Return If(fmt.Contains("{"), String.Format(fmt, Now), Now.ToString(fmt))
            Case PageInfo.NumberOfTotal
                If String.IsNullOrEmpty(fmt) Then fmt = "{0} of {1}"
                Return String.Format(fmt, page, pages)
        End Select
        Return If(fmt, "")
    End Function

    ''' <summary>Splits the body lines into pages below the repeated page header and above the page footer.</summary>
    Public Sub Paginate()
        Dim avail As Single = PageSize.Height - Margins.Top - Margins.Bottom - PageHeader.Sum(Function(l) l.Height) - PageFooter.Sum(Function(l) l.Height)
        _Pages = New List(Of List(Of PlainLine))
        Dim cur As New List(Of PlainLine)
        Dim used As Single = Lead.Sum(Function(l) l.Height)
        For Each l In Body
            If cur.Count > 0 AndAlso used + l.Height > avail Then
                _Pages.Add(cur)
                cur = New List(Of PlainLine)
                used = 0
            End If
            cur.Add(l)
            used += l.Height
        Next
        _Pages.Add(cur)
    End Sub

    Private Shared Function Align(a As BrickAlignment) As StringAlignment
        Select Case a
            Case BrickAlignment.Center : Return StringAlignment.Center
            Case BrickAlignment.Far : Return StringAlignment.Far
        End Select
        Return StringAlignment.Near
    End Function

    ''' <summary>Everything on page index (0-based).</summary>
    Public Function Place(index As Integer) As List(Of PlacedText)
        Dim items As New List(Of PlacedText)
        Dim ps As Size = PageSize, cw As Single = ContentWidth
        Dim top As New RectangleF(Margins.Left, 0, cw, Margins.Top)
        Dim bottom As New RectangleF(Margins.Left, ps.Height - Margins.Bottom, cw, Margins.Bottom)
        For Each b In HeaderBricks.Select(Function(x) New With {.B = x, .R = top}).Concat(FooterBricks.Select(Function(x) New With {.B = x, .R = bottom}))
            items.Add(New PlacedText With {.Rect = b.R, .Text = PageInfoText(b.B.Info, b.B.Format, index + 1, PageCount), .Font = If(b.B.Font, BodyFont),
                      .Color = b.B.ForeColor, .H = Align(b.B.Alignment), .V = Align(b.B.LineAlignment)})
        Next
        Dim y As Single = Margins.Top
        For Each l In If(index = 0, Lead, New List(Of PlainLine)).Concat(PageHeader).Concat(_Pages(index))
            PlaceLine(items, l, y, index)
            y += l.Height
        Next
        y = ps.Height - Margins.Bottom - PageFooter.Sum(Function(l) l.Height)
        For Each l In PageFooter
            PlaceLine(items, l, y, index)
            y += l.Height
        Next
        Return items
    End Function

    Private Sub PlaceLine(items As List(Of PlacedText), l As PlainLine, y As Single, index As Integer)
        For Each c In l.Cells
            items.Add(New PlacedText With {.Rect = New RectangleF(Margins.Left + c.X, y + c.Y, If(c.Width > 0, c.Width, ContentWidth - c.X), If(c.Height > 0, c.Height, l.Height)),
                      .Text = If(c.Info = PageInfo.None, c.Text, PageInfoText(c.Info, c.Text, index + 1, PageCount)), .Font = c.Font,
                      .Color = Color.Black, .H = Align(c.Alignment), .V = StringAlignment.Center})
        Next
        If l.Rule AndAlso l.Cells.Count > 0 Then
            Dim x0 As Single = Margins.Left + l.Cells(0).X, x1 As Single = Margins.Left + l.Cells.Max(Function(c) c.X + c.Width)
            items.Add(New PlacedText With {.Rect = New RectangleF(x0, y, x1 - x0, l.Height), .Rule = True})
        End If
    End Sub
#End Region

#Region "Output"
    Public Sub Render(g As Graphics, index As Integer)
        For Each p In Place(index)
            If p.Rule Then
                g.DrawLine(Pens.Black, p.Rect.Left, p.Rect.Bottom, p.Rect.Right, p.Rect.Bottom)
                Continue For
            End If
            Using sf As New StringFormat(StringFormatFlags.NoWrap) With {.Alignment = p.H, .LineAlignment = p.V, .Trimming = StringTrimming.EllipsisCharacter},
                  br As New SolidBrush(p.Color)
                g.DrawString(p.Text, p.Font, br, p.Rect, sf)
            End Using
        Next
    End Sub

    ''' <summary>A page as a picture at 100 dpi (one pixel a hundredth of an inch).</summary>
    Public Function RenderPage(index As Integer) As Bitmap
        Dim bmp As New Bitmap(PageSize.Width, PageSize.Height)
        bmp.SetResolution(100, 100)
        Using g As Graphics = Graphics.FromImage(bmp)
            g.Clear(Color.White)
            g.PageUnit = GraphicsUnit.Pixel
            Render(g, index)
        End Using
        Return bmp
    End Function

    ''' <summary>The text of each page line by line, cells separated by tabs, pages by a form feed.</summary>
    Public Sub WriteText(path As String)
        Dim sb As New StringBuilder
        For i As Integer = 0 To PageCount - 1
            If i > 0 Then sb.Append(vbFormFeed)
            For Each row In Place(i).Where(Function(p) Not p.Rule AndAlso p.Text <> "").GroupBy(Function(p) Math.Round(p.Rect.Y)).OrderBy(Function(gr) gr.Key)
                sb.AppendLine(String.Join(vbTab, row.OrderBy(Function(p) p.Rect.X).Select(Function(p) p.Text)))
            Next
        Next
        File.WriteAllText(path, sb.ToString, Encoding.UTF8)
    End Sub

    ''' <summary>A PDF of the pages in Helvetica (WinAnsi), uncompressed, with the document options as its info.</summary>
    Public Sub WritePdf(path As String)
        ' The PDF written here embeds no font. It uses only the standard Helvetica and
        ' Helvetica-Bold with WinAnsi encoding, so every font in the layout comes out as
        ' Helvetica, and text outside code page 1252 cannot appear as written. The suite's PDF
        ' export embeds the fonts it uses.
        Dim enc As Encoding = Encoding.GetEncoding(1252)
        Dim objs As New List(Of String) From {"<< /Type /Catalog /Pages 2 0 R >>", "", "<< /Type /Font /Subtype /Type1 /BaseFont /Helvetica /Encoding /WinAnsiEncoding >>",
            "<< /Type /Font /Subtype /Type1 /BaseFont /Helvetica-Bold /Encoding /WinAnsiEncoding >>"}
        Dim o = Options.Pdf.DocumentOptions
        objs.Add(String.Format("<< /Title {0} /Author {1} /Subject {2} /Keywords {3} /Creator {4} >>", PdfStr(If(o.Title, Title)), PdfStr(o.Author), PdfStr(o.Subject), PdfStr(o.Keywords), PdfStr(o.Application)))
        Dim w As Single = PageSize.Width * 0.72F, h As Single = PageSize.Height * 0.72F
        Dim kids As New List(Of String)
        For i As Integer = 0 To PageCount - 1
            Dim c As New StringBuilder
            For Each p In Place(i)
                If p.Rule Then
                    c.AppendFormat(CultureInfo.InvariantCulture, "0.5 w {0:0.##} {1:0.##} m {2:0.##} {1:0.##} l S" & vbLf, p.Rect.Left * 0.72, h - p.Rect.Bottom * 0.72, p.Rect.Right * 0.72)
                    Continue For
                End If
                Dim t As String = p.Text
                Dim tw As Single = Measure.MeasureString(t, p.Font).Width
                While t.Length > 1 AndAlso tw > p.Rect.Width
                    t = t.Substring(0, t.Length - 1)
                    tw = Measure.MeasureString(t, p.Font).Width
                End While
                Dim x As Single = p.Rect.X + If(p.H = StringAlignment.Center, (p.Rect.Width - tw) / 2, If(p.H = StringAlignment.Far, p.Rect.Width - tw, 0))
                Dim fh As Single = p.Font.SizeInPoints * 100 / 72
                Dim ty As Single = p.Rect.Y + If(p.V = StringAlignment.Center, (p.Rect.Height - fh) / 2, If(p.V = StringAlignment.Far, p.Rect.Height - fh, 0)) + fh * 0.9F
                c.AppendFormat(CultureInfo.InvariantCulture, "BT /{0} {1:0.#} Tf {2:0.###} {3:0.###} {4:0.###} rg {5:0.##} {6:0.##} Td {7} Tj ET" & vbLf,
                               If(p.Font.Bold, "F2", "F1"), p.Font.SizeInPoints, p.Color.R / 255, p.Color.G / 255, p.Color.B / 255, x * 0.72, h - ty * 0.72, PdfStr(t))
            Next
            objs.Add(String.Format("<< /Length {0} >>" & vbLf & "stream" & vbLf & "{1}endstream", enc.GetByteCount(c.ToString), c))
            objs.Add(String.Format(CultureInfo.InvariantCulture, "<< /Type /Page /Parent 2 0 R /MediaBox [0 0 {0:0.##} {1:0.##}] /Resources << /Font << /F1 3 0 R /F2 4 0 R >> >> /Contents {2} 0 R >>", w, h, objs.Count))
            kids.Add(objs.Count & " 0 R")
        Next
        objs(1) = String.Format("<< /Type /Pages /Kids [{0}] /Count {1} >>", String.Join(" ", kids), kids.Count)
        Using fs As New FileStream(path, FileMode.Create, FileAccess.Write)
            Dim offsets As New List(Of Long)
            Dim put = Sub(s As String)
                          Dim b() As Byte = enc.GetBytes(s)
                          fs.Write(b, 0, b.Length)
                      End Sub
            put("%PDF-1.4" & vbLf)
            For i As Integer = 0 To objs.Count - 1
                offsets.Add(fs.Position)
                put((i + 1) & " 0 obj" & vbLf & objs(i) & vbLf & "endobj" & vbLf)
            Next
            Dim xref As Long = fs.Position
            put("xref" & vbLf & "0 " & (objs.Count + 1) & vbLf & "0000000000 65535 f " & vbLf)
            For Each off In offsets
                put(off.ToString("0000000000") & " 00000 n " & vbLf)
            Next
            put("trailer" & vbLf & "<< /Size " & (objs.Count + 1) & " /Root 1 0 R /Info 5 0 R >>" & vbLf & "startxref" & vbLf & xref & vbLf & "%%EOF" & vbLf)
        End Using
    End Sub

    Private Shared Function PdfStr(s As String) As String
        Return "(" & If(s, "").Replace("\", "\\").Replace("(", "\(").Replace(")", "\)").Replace(vbCr, "").Replace(vbLf, " ") & ")"
    End Function

    ''' <summary>The default printer: $PRINTER when set, else the system's default printer.</summary>
    Public Shared Function DefaultPrinter() As String
        Dim p As String = Environment.GetEnvironmentVariable("PRINTER")
        If Not String.IsNullOrEmpty(p) Then Return p
        Return New PrinterSettings().PrinterName
    End Function

    ''' <summary>Prints on the printer named (empty: the default printer); a name ending in .pdf or .txt is a file written instead.</summary>
    Public Sub Print(printerName As String)
        If String.IsNullOrEmpty(printerName) Then printerName = DefaultPrinter()
        If printerName.EndsWith(".pdf", StringComparison.OrdinalIgnoreCase) Then
            WritePdf(printerName)
            Return
        ElseIf printerName.EndsWith(".txt", StringComparison.OrdinalIgnoreCase) Then
            WriteText(printerName)
            Return
        End If
        Using pd As New PrintDocument
            If Not String.IsNullOrEmpty(printerName) Then pd.PrinterSettings.PrinterName = printerName
            pd.DocumentName = Title
            pd.PrintController = New StandardPrintController
            pd.DefaultPageSettings.Landscape = Landscape
            pd.DefaultPageSettings.Margins = Margins
            Dim sz As PaperSize = pd.PrinterSettings.PaperSizes.Cast(Of PaperSize).FirstOrDefault(Function(p) p.PaperName = PaperName OrElse (Math.Abs(p.Width - PaperSize.Width) < 3 AndAlso Math.Abs(p.Height - PaperSize.Height) < 3))
            pd.DefaultPageSettings.PaperSize = If(sz, New PaperSize(If(PaperName, "Custom"), PaperSize.Width, PaperSize.Height))
            Dim page As Integer = 0
            AddHandler pd.PrintPage, Sub(s, e)
                                         e.Graphics.PageUnit = GraphicsUnit.Display
                                         Render(e.Graphics, page)
                                         page += 1
                                         e.HasMorePages = page < PageCount
                                     End Sub
            pd.Print()
        End Using
    End Sub

    ''' <summary>Asks for the printer (the default one preset); prints and returns True on OK.</summary>
    Public Function PrintDialog(owner As IWin32Window) As Boolean
        Using f As New PlainPrintDialog
            If f.ShowDialog(owner) <> DialogResult.OK Then Return False
            Print(f.cbDrucker.Text)
            Return True
        End Using
    End Function

    Public Sub ShowPreview(modal As Boolean)
        Dim f As New PlainPreviewForm(Me)
        If modal Then
            Using f
                f.ShowDialog()
            End Using
        Else
            f.Show()
        End If
    End Sub
#End Region
End Class

''' <summary>The preview window: one page at a time, page buttons, print (with the printer dialog), PDF, close; print and PDF
''' only where their commands (Print, ExportPdf) are not hidden.</summary>
Friend Class PlainPreviewForm
    Inherits Form
    Private ReadOnly _Doc As PlainDocument
    Private ReadOnly _Bild As New PictureBox With {.Name = "pbSeite", .SizeMode = PictureBoxSizeMode.AutoSize, .Location = New Point(10, 10)}
    Private ReadOnly _Seite As New ToolStripLabel With {.Name = "lblSeite"}
    Private _Index As Integer

    ''' <summary>
    ''' This preview shows a single page at a fixed scale of one pixel per hundredth of an inch,
    ''' turned with the arrow buttons. It has no zoom, thumbnails, search or multi-page view, all of
    ''' which the suite's preview window offers.
    ''' </summary>
    Public Sub New(doc As PlainDocument)
        _Doc = doc
        Name = "PlainPreviewForm"
        Text = "Druckvorschau - " & doc.Title
        Size = New Size(1220, 940)
        Dim bar As New ToolStrip With {.Name = "tsVorschau"}
        Dim sichtbar = Function(c As PrintingSystemCommand) Not doc.Commands.ContainsKey(c) OrElse doc.Commands(c) <> CommandVisibility.None
        If sichtbar(PrintingSystemCommand.Print) Then bar.Items.Add(New ToolStripButton("Drucken...", Nothing, Sub() Versuche(Sub() doc.PrintDialog(Me))) With {.Name = "btnDrucken"})
        If sichtbar(PrintingSystemCommand.ExportPdf) Then bar.Items.Add(New ToolStripButton("PDF...", Nothing, Sub() Versuche(AddressOf ExportPdf)) With {.Name = "btnPdf"})
        bar.Items.Add(New ToolStripButton("<", Nothing, Sub() Zeige(_Index - 1)) With {.Name = "btnZurueck"})
        bar.Items.Add(_Seite)
        bar.Items.Add(New ToolStripButton(">", Nothing, Sub() Zeige(_Index + 1)) With {.Name = "btnWeiter"})
        bar.Items.Add(New ToolStripButton("Schließen", Nothing, Sub() Close()) With {.Name = "btnSchliessen"})
        Dim pnl As New Panel With {.Dock = DockStyle.Fill, .AutoScroll = True, .BackColor = Color.Gray}
        pnl.Controls.Add(_Bild)
        Controls.Add(pnl)
        Controls.Add(bar)
        Zeige(0)
    End Sub

    Private Sub Zeige(index As Integer)
        If index < 0 OrElse index >= _Doc.PageCount Then Return
        _Index = index
        Dim alt As Image = _Bild.Image
        _Bild.Image = _Doc.RenderPage(index)
        If alt IsNot Nothing Then alt.Dispose()
        _Seite.Text = "Seite " & (index + 1) & " von " & _Doc.PageCount
    End Sub

    ''' <summary>A failed print or export is shown, the preview stays open.</summary>
    Private Sub Versuche(a As Action)
        Try
            a()
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ExportPdf()
        Using sfd As New SaveFileDialog With {.Filter = "PDF|*.pdf", .FileName = If(_Doc.Options.PrintPreview.DefaultFileName, _Doc.Title) & ".pdf"}
            If sfd.ShowDialog(Me) = DialogResult.OK Then _Doc.WritePdf(sfd.FileName)
        End Using
    End Sub

    Protected Overrides Sub OnFormClosed(e As FormClosedEventArgs)
        If _Bild.Image IsNot Nothing Then _Bild.Image.Dispose()
        MyBase.OnFormClosed(e)
    End Sub
End Class

''' <summary>The printer dialog: a printer name (installed printers offered, the default preset; a file name ending in .pdf or .txt writes that file).</summary>
Friend Class PlainPrintDialog
    Inherits Form
    Friend ReadOnly cbDrucker As New ComboBox With {.Name = "cbDrucker", .Location = New Point(80, 15), .Width = 300}

    Public Sub New()
        Name = "PlainPrintDialog"
        Text = "Drucken"
        FormBorderStyle = FormBorderStyle.FixedDialog
        ClientSize = New Size(400, 90)
        For Each p As String In PrinterSettings.InstalledPrinters
            cbDrucker.Items.Add(p)
        Next
        cbDrucker.Text = PlainDocument.DefaultPrinter()
        Dim ok As New Button With {.Name = "btnOK", .Text = "OK", .DialogResult = DialogResult.OK, .Location = New Point(220, 55)}
        Dim abbrechen As New Button With {.Name = "btnAbbrechen", .Text = "Abbrechen", .DialogResult = DialogResult.Cancel, .Location = New Point(305, 55)}
        Controls.AddRange(New Control() {New Label With {.Text = "Drucker:", .Location = New Point(10, 18), .AutoSize = True}, cbDrucker, ok, abbrechen})
        AcceptButton = ok
        CancelButton = abbrechen
    End Sub
End Class

End Namespace
