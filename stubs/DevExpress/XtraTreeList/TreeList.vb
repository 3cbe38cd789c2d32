' Stand-in for DevExpress DevExpress.XtraTreeList, DevExpress.XtraTreeList.StyleFormatConditions (the control suite cannot be had here): tree list.
' A plain DataGridView shows the expanded nodes, indented, in the visible columns; the nodes come from a
' DataTable through KeyFieldName/ParentFieldName (a row whose parent id matches no row is a root) or from AppendNode.
Imports System.ComponentModel
Imports System.Globalization
Imports System.Xml
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid
Imports DevExpress.XtraTreeList.Columns
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraTreeList.StyleFormatConditions

Namespace DevExpress.XtraTreeList

Public Class TreeList
    Inherits System.Windows.Forms.Control
    Implements System.ComponentModel.ISupportInitialize
    Implements Global.DevExpress.XtraPrinting.IPrintable

    Private ReadOnly _Gitter As New DataGridView()
    Private _DataSource As Object
    Private _KeyFieldName As String = "ID"
    Private _ParentFieldName As String = "ParentID"
    Private _FocusedNode As TreeListNode
    Private _Init As Integer
    Private _Baut As Boolean
    Private _NaechsteId As Integer
    Private _Zeilen As New List(Of TreeListNode)
    Private _Spalten As New List(Of TreeListColumn)

    Public Sub New()
        Columns = New TreeListColumnCollection(Me)
        Nodes = New TreeListNodes(Nothing)
        With _Gitter
            .Dock = DockStyle.Fill
            .VirtualMode = True
            ' Cells can never be edited in this stub, whatever OptionsBehavior.Editable or the
            ' column options say, unlike DevExpress, whose tree list edits cells in place when
            ' editing is allowed.
            .ReadOnly = True
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .AllowUserToResizeRows = False
            .RowHeadersVisible = False
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .MultiSelect = False
            .BackgroundColor = SystemColors.Window
        End With
        AddHandler _Gitter.CellValueNeeded, AddressOf Gitter_CellValueNeeded
        AddHandler _Gitter.CellFormatting, AddressOf Gitter_CellFormatting
        AddHandler _Gitter.CurrentCellChanged, AddressOf Gitter_CurrentCellChanged
        AddHandler _Gitter.CellMouseClick, AddressOf Gitter_CellMouseClick
        AddHandler _Gitter.CellMouseDoubleClick, Sub(s, e) If e.RowIndex >= 0 AndAlso e.RowIndex < _Zeilen.Count Then Umschalten(_Zeilen(e.RowIndex))
        AddHandler _Gitter.KeyDown, AddressOf Gitter_KeyDown
        AddHandler _Gitter.ColumnWidthChanged, Sub(s, e) If Not _Baut AndAlso TypeOf e.Column.Tag Is TreeListColumn Then DirectCast(e.Column.Tag, TreeListColumn).SetzeBreite(e.Column.Width)
        Controls.Add(_Gitter)
    End Sub

    Public ReadOnly Property Columns As TreeListColumnCollection
    ''' <summary>The root nodes.</summary>
    Public ReadOnly Property Nodes As TreeListNodes
    Public ReadOnly Property OptionsView As New TreeListOptionsView
    Public ReadOnly Property OptionsBehavior As New TreeListOptionsBehavior
    Public ReadOnly Property FormatConditions As New Global.DevExpress.XtraTreeList.StyleFormatConditions.StyleFormatConditionCollection
    Public Property CustomizationFormBounds As Rectangle
    Public ReadOnly Property OptionsFilter As New TreeListOptionsFilter
    Public ReadOnly Property RepositoryItems As New RepositoryItemCollection
    Public Event FocusedNodeChanged As FocusedNodeChangedEventHandler
    ''' <summary>Raised for every cell while it is drawn; colours set on e.Appearance are used.</summary>
    Public Event CustomDrawNodeCell As CustomDrawNodeCellEventHandler

    Public Overridable Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        _Init += 1
    End Sub
    Public Overridable Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        If _Init > 0 Then _Init -= 1
        If _Init = 0 Then
            SpaltenNeu()
            DatenLaden()
        End If
    End Sub

#Region "Daten"
    Public Property DataSource As Object
        Get
            Return _DataSource
        End Get
        Set(value As Object)
            _DataSource = value
            DatenLaden()
        End Set
    End Property
    Public Property KeyFieldName As String
        Get
            Return _KeyFieldName
        End Get
        Set(value As String)
            If _KeyFieldName = value Then Return
            _KeyFieldName = value
            DatenLaden()
        End Set
    End Property
    Public Property ParentFieldName As String
        Get
            Return _ParentFieldName
        End Get
        Set(value As String)
            If _ParentFieldName = value Then Return
            _ParentFieldName = value
            DatenLaden()
        End Set
    End Property

    Private Shared Function Schluessel(v As Object) As String
        If v Is Nothing OrElse IsDBNull(v) Then Return Nothing
        Return Convert.ToString(v, CultureInfo.InvariantCulture)
    End Function

    ''' <summary>Builds the nodes from the data source again; the first root gets the focus.</summary>
    Public Sub RefreshDataSource()
        DatenLaden()
    End Sub

    Private Sub DatenLaden()
        If _Init > 0 Then Return
        Nodes.Clear()
        _NaechsteId = 0
        Dim sicht As DataView = If(TryCast(_DataSource, DataView), If(TypeOf _DataSource Is DataTable, DirectCast(_DataSource, DataTable).DefaultView, Nothing))
        If sicht IsNot Nothing Then
            Dim t As DataTable = sicht.Table
            If Columns.Count = 0 Then
                For Each dc As DataColumn In t.Columns
                    If Not OptionsBehavior.PopulateServiceColumns AndAlso (dc.ColumnName = KeyFieldName OrElse dc.ColumnName = ParentFieldName) Then Continue For
                    Columns.Add(New TreeListColumn() With {.FieldName = dc.ColumnName, .Caption = dc.ColumnName, .Name = "col" & dc.ColumnName, .VisibleIndex = Columns.Count})
                Next
            End If
            Dim mitKey As Boolean = t.Columns.Contains(KeyFieldName), mitParent As Boolean = t.Columns.Contains(ParentFieldName)
            Dim nachKey As New Dictionary(Of String, TreeListNode)
            Dim alle As New List(Of TreeListNode)
            For Each drv As DataRowView In sicht
                Dim n As New TreeListNode(Me, _NaechsteId, drv.Row, Nothing)
                _NaechsteId += 1
                alle.Add(n)
                Dim k As String = If(mitKey, Schluessel(drv.Row(KeyFieldName)), Nothing)
                If k IsNot Nothing AndAlso Not nachKey.ContainsKey(k) Then nachKey(k) = n
            Next
            For Each n As TreeListNode In alle
                Dim vater As TreeListNode = Nothing
                Dim k As String = If(mitParent, Schluessel(n.Row(ParentFieldName)), Nothing)
                If k IsNot Nothing Then nachKey.TryGetValue(k, vater)
                If vater Is Nothing OrElse vater Is n Then Nodes.Add(n) Else vater.Nodes.Add(n)
            Next
            Sortieren(Nodes)
        End If
        ZeilenNeu()
        SetzeFokus(If(Nodes.Count > 0, Nodes(0), Nothing))
    End Sub

    ''' <summary>Siblings in the order of the columns' SortOrder.</summary>
    Private Sub Sortieren(liste As TreeListNodes)
        Dim nach As TreeListColumn = Columns.FirstOrDefault(Function(c) c.SortOrder <> SortOrder.None)
        If nach Is Nothing Then Return
        Dim geordnet As List(Of TreeListNode) = liste.OrderBy(Function(n) n.GetValue(nach.FieldName), New Vergleicher()).ToList()
        If nach.SortOrder = SortOrder.Descending Then geordnet.Reverse()
        liste.Clear()
        For Each n As TreeListNode In geordnet
            liste.Add(n)
            Sortieren(n.Nodes)
        Next
    End Sub

    ''' <summary>Adds a node with the given values (an array in column order, or a DataRow).</summary>
    Public Function AppendNode(nodeData As Object, parentNode As TreeListNode) As TreeListNode
        Dim werte As New Dictionary(Of String, Object)
        If TypeOf nodeData Is Object() Then
            Dim a As Object() = DirectCast(nodeData, Object())
            For i As Integer = 0 To Math.Min(a.Length, Columns.Count) - 1
                werte(Columns(i).FieldName) = a(i)
            Next
        End If
        Dim n As New TreeListNode(Me, _NaechsteId, TryCast(nodeData, DataRow), werte)
        _NaechsteId += 1
        If parentNode Is Nothing Then Nodes.Add(n) Else parentNode.Nodes.Add(n)
        ZeilenNeu()
        Return n
    End Function

    Public Sub ClearNodes()
        Nodes.Clear()
        ZeilenNeu()
        SetzeFokus(Nothing)
    End Sub

    ''' <summary>Every node, depth first.</summary>
    Public Function GetNodeList() As List(Of TreeListNode)
        Dim l As New List(Of TreeListNode)
        Sammeln(Nodes, l, False)
        Return l
    End Function

    Private Shared Sub Sammeln(liste As TreeListNodes, l As List(Of TreeListNode), nurOffene As Boolean)
        For Each n As TreeListNode In liste
            l.Add(n)
            If Not nurOffene OrElse n.Expanded Then Sammeln(n.Nodes, l, nurOffene)
        Next
    End Sub

    Public Sub ExpandAll()
        For Each n As TreeListNode In Nodes
            TreeListNode.Setze(n, True)
        Next
        ZeilenNeu()
    End Sub

    Public Sub CollapseAll()
        For Each n As TreeListNode In Nodes
            TreeListNode.Setze(n, False)
        Next
        ZeilenNeu()
    End Sub
#End Region

#Region "Fokus"
    Public Property FocusedNode As TreeListNode
        Get
            Return _FocusedNode
        End Get
        Set(value As TreeListNode)
            If value IsNot Nothing Then
                Dim p As TreeListNode = value.ParentNode
                Do While p IsNot Nothing
                    If Not p.Expanded Then p.Expanded = True
                    p = p.ParentNode
                Loop
            End If
            SetzeFokus(value)
        End Set
    End Property

    Private Sub SetzeFokus(n As TreeListNode)
        Dim alt As TreeListNode = _FocusedNode
        _FocusedNode = n
        ZeigeFokus()
        If alt IsNot n Then RaiseEvent FocusedNodeChanged(Me, New FocusedNodeChangedEventArgs(alt, n))
    End Sub

    Private Sub ZeigeFokus()
        Dim i As Integer = If(_FocusedNode Is Nothing, -1, _Zeilen.IndexOf(_FocusedNode))
        If i < 0 OrElse _Gitter.ColumnCount = 0 Then Return
        _Baut = True
        Try
            _Gitter.CurrentCell = _Gitter(0, i)
        Catch ex As Exception
        Finally
            _Baut = False
        End Try
    End Sub

    Private Sub Gitter_CurrentCellChanged(sender As Object, e As EventArgs)
        If _Baut OrElse _Gitter.CurrentCell Is Nothing Then Return
        Dim i As Integer = _Gitter.CurrentCell.RowIndex
        If i >= 0 AndAlso i < _Zeilen.Count AndAlso _Zeilen(i) IsNot _FocusedNode Then SetzeFokus(_Zeilen(i))
    End Sub
#End Region

#Region "Anzeige"
    ''' <summary>Shows the visible columns in VisibleIndex order.</summary>
    Friend Sub SpaltenNeu()
        If _Init > 0 Then Return
        _Spalten = Columns.Where(Function(c) c.Visible).OrderBy(Function(c) If(c.VisibleIndex < 0, Integer.MaxValue, c.VisibleIndex)).ToList()
        _Baut = True
        Try
            XtraGrid.GridTable.ClearColumns(_Gitter)
            For Each c As TreeListColumn In _Spalten
                ' In this stub a click on a column header never sorts, unlike DevExpress, where a
                ' header click sorts the nodes by that column.
                _Gitter.Columns.Add(New DataGridViewTextBoxColumn() With {.HeaderText = If(String.IsNullOrEmpty(c.Caption), c.FieldName, c.Caption), .Name = c.Name, .Width = Math.Max(c.Width, 20), .Tag = c, .SortMode = DataGridViewColumnSortMode.NotSortable})
            Next
            _Gitter.RowCount = If(_Gitter.ColumnCount > 0, _Zeilen.Count, 0)
        Finally
            _Baut = False
        End Try
        ZeigeFokus()
    End Sub

    ''' <summary>Lists the nodes whose parents are all expanded, as rows.</summary>
    Friend Sub ZeilenNeu()
        If _Init > 0 Then Return
        Dim l As New List(Of TreeListNode)
        Sammeln(Nodes, l, True)
        _Zeilen = l
        _Baut = True
        Try
            _Gitter.RowCount = If(_Gitter.ColumnCount > 0, l.Count, 0)
        Finally
            _Baut = False
        End Try
        ZeigeFokus()
        _Gitter.Invalidate()
    End Sub

    Friend Sub Neuzeichnen()
        _Gitter.Invalidate()
    End Sub

    Private Sub Umschalten(n As TreeListNode)
        If n.HasChildren Then n.Expanded = Not n.Expanded
    End Sub

    Private Function Einzug(n As TreeListNode) As String
        Return New String(" "c, n.Level * 4) & If(Not n.HasChildren, "    ", If(n.Expanded, "[-] ", "[+] "))
    End Function

    ''' <summary>The text of a cell: display format, or the repository item's description of the value.</summary>
    Public Function GetDisplayText(n As TreeListNode, c As TreeListColumn) As String
        Dim v As Object = n.GetValue(c.FieldName)
        If TypeOf c.ColumnEdit Is RepositoryItemImageComboBox Then
            For Each it As ImageComboBoxItem In DirectCast(c.ColumnEdit, RepositoryItemImageComboBox).Items
                If Vergleicher.Gleich(it.Value, v) Then Return it.Description
            Next
        ElseIf TypeOf c.ColumnEdit Is RepositoryItemCheckEdit Then
            ' In this stub a check editor shows as the text X or as nothing, unlike DevExpress,
            ' which draws a check box. An image combo shows only its description here, without its
            ' image.
            Return If(Vergleicher.Gleich(v, DirectCast(c.ColumnEdit, RepositoryItemCheckEdit).ValueChecked), "X", "")
        End If
        If v Is Nothing OrElse IsDBNull(v) Then Return ""
        Dim f As String = c.Format.FormatString
        If Not String.IsNullOrEmpty(f) AndAlso TypeOf v Is IFormattable Then
            If f.Contains("{0") Then Return String.Format(f, v)
            Return DirectCast(v, IFormattable).ToString(f, CultureInfo.CurrentCulture)
        End If
        Return Convert.ToString(v, CultureInfo.CurrentCulture)
    End Function

    Private Sub Gitter_CellValueNeeded(sender As Object, e As DataGridViewCellValueEventArgs)
        If e.RowIndex < 0 OrElse e.RowIndex >= _Zeilen.Count OrElse e.ColumnIndex >= _Spalten.Count Then Return
        Dim n As TreeListNode = _Zeilen(e.RowIndex)
        Dim text As String = GetDisplayText(n, _Spalten(e.ColumnIndex))
        e.Value = If(e.ColumnIndex = 0, Einzug(n) & text, text)
    End Sub

    Private Sub Gitter_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs)
        If e.RowIndex < 0 OrElse e.RowIndex >= _Zeilen.Count OrElse e.ColumnIndex >= _Spalten.Count Then Return
        Dim n As TreeListNode = _Zeilen(e.RowIndex)
        Dim c As TreeListColumn = _Spalten(e.ColumnIndex)
        Dim a As New AppearanceObject()
        Uebernehmen(a, c.AppearanceCell)
        For Each fc As Global.DevExpress.XtraTreeList.StyleFormatConditions.StyleFormatCondition In FormatConditions
            If fc.Column IsNot Nothing AndAlso (fc.ApplyToRow OrElse fc.Column Is c) AndAlso fc.Erfuellt(n) Then Uebernehmen(a, fc.Appearance)
        Next
        Dim args As New CustomDrawNodeCellEventArgs(n, c, n.GetValue(c.FieldName), GetDisplayText(n, c), a)
        ' After the event, only the appearance is read back in this stub, and a changed e.CellText
        ' is ignored. This is unlike DevExpress, where a handler can change the shown text or draw
        ' the cell itself.
        RaiseEvent CustomDrawNodeCell(Me, args)
        If a.BackColor <> Color.Empty Then e.CellStyle.BackColor = a.BackColor
        If a.ForeColor <> Color.Empty Then e.CellStyle.ForeColor = a.ForeColor
        If a.Font IsNot Nothing Then e.CellStyle.Font = a.Font
    End Sub

    Private Shared Sub Uebernehmen(ziel As AppearanceObject, quelle As AppearanceObject)
        If quelle.BackColor <> Color.Empty Then ziel.BackColor = quelle.BackColor
        If quelle.ForeColor <> Color.Empty Then ziel.ForeColor = quelle.ForeColor
        If quelle.Font IsNot Nothing Then ziel.Font = quelle.Font
    End Sub

    Private Sub Gitter_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs)
        If e.ColumnIndex <> 0 OrElse e.RowIndex < 0 OrElse e.RowIndex >= _Zeilen.Count Then Return
        Dim n As TreeListNode = _Zeilen(e.RowIndex)
        If e.X < TextRenderer.MeasureText(Einzug(n), _Gitter.Font).Width + 4 Then Umschalten(n)
    End Sub

    Private Sub Gitter_KeyDown(sender As Object, e As KeyEventArgs)
        If _FocusedNode Is Nothing OrElse Not _FocusedNode.HasChildren Then Return
        Select Case e.KeyCode
            Case Keys.Right, Keys.Add
                _FocusedNode.Expanded = True : e.Handled = True
            Case Keys.Left, Keys.Subtract
                _FocusedNode.Expanded = False : e.Handled = True
        End Select
    End Sub
#End Region

#Region "Layout"
    ''' <summary>Writes the columns' visibility, order and width to an XML file.</summary>
    Public Sub SaveLayoutToXml(xmlFile As String)
        Using w As XmlWriter = XmlWriter.Create(xmlFile, New XmlWriterSettings() With {.Indent = True})
            ' In this stub the file holds only these column attributes, in a format of its own.
            ' This is unlike DevExpress, whose layout files keep many more settings and are read
            ' by its own serializer, so a file written by one cannot be restored by the other.
            w.WriteStartElement("TreeListLayout")
            For Each c As TreeListColumn In Columns
                w.WriteStartElement("Column")
                w.WriteAttributeString("Name", c.Name)
                w.WriteAttributeString("FieldName", c.FieldName)
                w.WriteAttributeString("Visible", XmlConvert.ToString(c.Visible))
                w.WriteAttributeString("VisibleIndex", XmlConvert.ToString(c.VisibleIndex))
                w.WriteAttributeString("Width", XmlConvert.ToString(c.Width))
                w.WriteEndElement()
            Next
            w.WriteEndElement()
        End Using
    End Sub

    ''' <summary>Applies a layout written by SaveLayoutToXml to the columns of the same name.</summary>
    Public Sub RestoreLayoutFromXml(xmlFile As String)
        Dim d As New XmlDocument()
        d.Load(xmlFile)
        _Init += 1
        Try
            For Each el As XmlElement In d.SelectNodes("/TreeListLayout/Column")
                Dim c As TreeListColumn = Columns.FirstOrDefault(Function(x) x.Name = el.GetAttribute("Name"))
                If c Is Nothing Then c = Columns(el.GetAttribute("FieldName"))
                If c Is Nothing Then Continue For
                c.Width = XmlConvert.ToInt32(el.GetAttribute("Width"))
                c.Visible = XmlConvert.ToBoolean(el.GetAttribute("Visible"))
                If c.Visible Then c.VisibleIndex = XmlConvert.ToInt32(el.GetAttribute("VisibleIndex"))
            Next
        Finally
            _Init -= 1
        End Try
        SpaltenNeu()
    End Sub
#End Region

#Region "Drucken"
    ''' <summary>Preview of the shown rows and columns as plain A4 pages (drawn here: Mono's print preview needs a printer).</summary>
    Public Sub ShowPrintPreview()
        Dim seiten As New List(Of Bitmap)
        Dim zeile As Integer = 0
        Do
            Dim b As New Bitmap(827, 1169)
            Using g As Graphics = Graphics.FromImage(b)
                g.Clear(Color.White)
                zeile = SeiteZeichnen(g, New Rectangle(50, 50, 727, 1069), zeile)
            End Using
            seiten.Add(b)
        Loop While zeile < _Zeilen.Count
        Using f As New Form() With {.Text = "Druckvorschau", .Size = New Size(900, 700), .StartPosition = FormStartPosition.CenterScreen}
            Dim p As New FlowLayoutPanel() With {.Dock = DockStyle.Fill, .AutoScroll = True, .BackColor = Color.Gray}
            For Each b As Bitmap In seiten
                p.Controls.Add(New PictureBox() With {.Image = b, .SizeMode = PictureBoxSizeMode.AutoSize, .Margin = New Padding(10)})
            Next
            f.Controls.Add(p)
            f.ShowDialog()
        End Using
        For Each b As Bitmap In seiten
            b.Dispose()
        Next
    End Sub

    ''' <summary>Draws the column captions and the rows from zeile on that fit; returns the next row.</summary>
    Private Function SeiteZeichnen(g As Graphics, r As Rectangle, zeile As Integer) As Integer
        Dim h As Single = _Gitter.Font.GetHeight(g) + 4
        Dim faktor As Single = Math.Min(1.0F, r.Width / Math.Max(1.0F, _Spalten.Sum(Function(c) Math.Max(c.Width, 20))))
        Dim y As Single = r.Top
        Dim zeichne = Sub(texte As String(), schrift As Font)
                          Dim x As Single = r.Left
                          For i As Integer = 0 To _Spalten.Count - 1
                              Dim b As Single = Math.Max(_Spalten(i).Width, 20) * faktor
                              g.DrawString(texte(i), schrift, Brushes.Black, New RectangleF(x, y, b, h))
                              x += b
                          Next
                          y += h
                      End Sub
        Using fett As New Font(_Gitter.Font, FontStyle.Bold)
            zeichne(_Spalten.Select(Function(c) If(String.IsNullOrEmpty(c.Caption), c.FieldName, c.Caption)).ToArray(), fett)
        End Using
        Do While zeile < _Zeilen.Count AndAlso y + h <= r.Bottom
            Dim n As TreeListNode = _Zeilen(zeile)
            zeichne(_Spalten.Select(Function(c, i) If(i = 0, Einzug(n), "") & GetDisplayText(n, c)).ToArray(), _Gitter.Font)
            zeile += 1
        Loop
        Return zeile
    End Function
#End Region

End Class

''' <summary>Compares cell values: numbers as numbers, dates as dates, else as text.</summary>
Friend Class Vergleicher
    Implements IComparer(Of Object)

    Private Shared Function Zahl(v As Object, ByRef d As Double) As Boolean
        If v Is Nothing OrElse IsDBNull(v) OrElse TypeOf v Is Boolean Then Return False
        Return Double.TryParse(Convert.ToString(v, CultureInfo.InvariantCulture), NumberStyles.Float, CultureInfo.InvariantCulture, d)
    End Function

    Public Function Compare(a As Object, b As Object) As Integer Implements IComparer(Of Object).Compare
        Dim leerA As Boolean = a Is Nothing OrElse IsDBNull(a), leerB As Boolean = b Is Nothing OrElse IsDBNull(b)
        If leerA OrElse leerB Then Return If(leerA, 0, 1) - If(leerB, 0, 1)
        Dim x, y As Double
        If Zahl(a, x) AndAlso Zahl(b, y) Then Return x.CompareTo(y)
        If TypeOf a Is Date AndAlso TypeOf b Is Date Then Return CDate(a).CompareTo(CDate(b))
        Return String.Compare(Convert.ToString(a), Convert.ToString(b), StringComparison.CurrentCulture)
    End Function

    Public Shared Function Gleich(a As Object, b As Object) As Boolean
        Dim leerA As Boolean = a Is Nothing OrElse IsDBNull(a), leerB As Boolean = b Is Nothing OrElse IsDBNull(b)
        If leerA OrElse leerB Then Return leerA AndAlso leerB
        If TypeOf a Is Boolean OrElse TypeOf b Is Boolean Then Return Object.Equals(a, b)
        Return New Vergleicher().Compare(a, b) = 0
    End Function
End Class

Public Class CustomDrawNodeCellEventArgs
    Inherits System.EventArgs
    Public Sub New(node As TreeListNode, column As TreeListColumn, cellValue As Object, cellText As String, appearance As AppearanceObject)
        Me.Node = node
        Me.Column = column
        Me.CellValue = cellValue
        Me.CellText = cellText
        Me.Appearance = appearance
    End Sub
    Public ReadOnly Property Appearance As AppearanceObject
    Public ReadOnly Property Node As TreeListNode
    Public Property CellText As String
    Public ReadOnly Property CellValue As Object
    Public ReadOnly Property Column As TreeListColumn
End Class

Public Class NodeEventArgs
    Inherits System.EventArgs
    Public Sub New(node As TreeListNode)
        Me.Node = node
    End Sub
    Public ReadOnly Property Node As TreeListNode
End Class

Public Class FocusedNodeChangedEventArgs
    Inherits NodeEventArgs
    Public Sub New(oldNode As TreeListNode, node As TreeListNode)
        MyBase.New(node)
        Me.OldNode = oldNode
    End Sub
    Public ReadOnly Property OldNode As TreeListNode
End Class

Public Class TreeListOptionsBehavior
    Public Property PopulateServiceColumns As Boolean
    Public Property Editable As Boolean = True
End Class

Public Class TreeListOptionsFilter
    Public Property ShowAllValuesInFilterPopup As Boolean
End Class

Public Class TreeListOptionsView
    ''' <summary>
    ''' None of these view options change the display in this stub. This is unlike DevExpress, where
    ''' AutoWidth stretches the columns to fill the control and ShowAutoFilterRow shows a filter
    ''' row.
    ''' </summary>
    Public Property AutoWidth As Boolean = True
    Public Property EnableAppearanceEvenRow As Boolean
    Public Property EnableAppearanceOddRow As Boolean
    Public Property ShowAutoFilterRow As Boolean
End Class

Public Delegate Sub FocusedNodeChangedEventHandler(sender As Object, e As FocusedNodeChangedEventArgs)

Public Delegate Sub CustomDrawNodeCellEventHandler(sender As Object, e As CustomDrawNodeCellEventArgs)

End Namespace

Namespace DevExpress.XtraTreeList.StyleFormatConditions

Public Class StyleFormatCondition
    Inherits StyleFormatConditionBase
    Public Sub New()
    End Sub
    Public Property Column As TreeListColumn
    Public Property ApplyToRow As Boolean

    ''' <summary>Whether the node's value in Column meets Condition (Equal, Greater, Less, Between; expressions are not evaluated).</summary>
    Friend Function Erfuellt(n As TreeListNode) As Boolean
        Dim v As Object = n.GetValue(Column.FieldName)
        Dim vgl As New Global.DevExpress.XtraTreeList.Vergleicher()
        ' In this stub any condition other than Equal, Greater, Less and Between is never met.
        ' This is unlike DevExpress, which also evaluates conditions such as NotEqual,
        ' GreaterOrEqual, LessOrEqual, NotBetween and Expression.
        Select Case Condition
            Case FormatConditionEnum.Equal
                Return Global.DevExpress.XtraTreeList.Vergleicher.Gleich(v, Value1)
            Case FormatConditionEnum.Greater
                Return Not IsDBNull(v) AndAlso v IsNot Nothing AndAlso vgl.Compare(v, Value1) > 0
            Case FormatConditionEnum.Less
                Return Not IsDBNull(v) AndAlso v IsNot Nothing AndAlso vgl.Compare(v, Value1) < 0
            Case FormatConditionEnum.Between
                Return Not IsDBNull(v) AndAlso v IsNot Nothing AndAlso vgl.Compare(v, Value1) >= 0 AndAlso vgl.Compare(v, Value2) <= 0
        End Select
        Return False
    End Function
End Class

Public Class StyleFormatConditionCollection
    Inherits DXCollection(Of Global.DevExpress.XtraTreeList.StyleFormatConditions.StyleFormatCondition)
End Class

End Namespace
