' Keeps a table of named, offset-based dates, works out each date from either today or an order's
' delivery date, and adds them as extra date columns to a DevExpress grid. New and bearbeiten
' build the table's columns with init and then replace it from Termine.xml and TermineSchema.xml
' through load. The edit dialog writes it back through save. TermineEinfügen runs calc once per
' grid row and copies each ErgebnisDatum into a matching "field" column, so calc must run before
' every copy. CreateStyleConditions then colours those columns relative to the current week.
Option Compare Text
Option Explicit On
Option Strict Off
Imports Universal4.Database
Imports Universal4.FileIO
Imports DevExpress
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Repository

Public Class clVariablerTermin

    ''' <summary>
    ''' Lokale Tabelle, im New Konstruktor mit den Daten
    ''' aus der Datei Termine.xml ausgelesen.
    ''' </summary>
    Private WithEvents pdtTermine As DataTable

    ''' <summary>
    ''' The setter assigns the WithEvents field, so after load swaps in a new table, TableNewRow
    ''' events from that table still reach pdtTermine_TableNewRow.
    ''' </summary>
    Public Property dtTermine() As DataTable
        Get
            Return Me.pdtTermine
        End Get
        Set(value As DataTable)
            Me.pdtTermine = value
        End Set
    End Property

    Public Sub New()
        Me.pdtTermine = New DataTable
        ' init gives the columns that are used when no saved files exist; load replaces the table
        ' only when both XML files are present.
        init()
        load()
    End Sub

    ''' <summary>
    ''' Tabelle für die Termine anlegen.
    ''' </summary>
    Private Sub init()
        Try
            Me.pdtTermine = New DataTable
            With Me.pdtTermine
                .TableName = "Termine"
                .Columns.Add("Basis", GetType(Integer))              '0=Bestelldatum, 1=Liefertermin
                .Columns.Add("BasisDatum", GetType(Date))
                .Columns.Add("ErgebnisDatum", GetType(Date))
                .Columns.Add("Typ", GetType(String))
                .Columns.Add("PlusMinusTage", GetType(Integer))
                .Columns.Add("Relevanz", GetType(Integer))
                .Columns.Add("Bezeichnung", GetType(String))
                .Columns.Add("Sortierung", GetType(Integer))
            End With
        Catch ex As Exception
            Universal4.FileIO.WriteErrorLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Berechnung der Basis- und Ergebnisdaten
    ''' </summary>
    Public Sub calc(ByVal xLiefertermin As Date)
        Try
            For Each R As DataRow In Me.dtTermine.Rows
                ' Basis 1 takes the given delivery date and 0 takes today; any other value leaves
                ' the stored BasisDatum unchanged.
                Select Case NINI(R("Basis"), -1)
                    Case 1
                        R("BasisDatum") = xLiefertermin
                    Case 0
                        R("BasisDatum") = Now.Date
                End Select
                ' Only base dates after the cutoff produce a result; an earlier or unset base
                ' gives DBNull. For example, Basis 1 with PlusMinusTage -3 yields three days
                ' before the delivery date.
                If NINT(R("BasisDatum")) > New Date(2001, 1, 1) Then
                    R("ErgebnisDatum") = NINT(R("BasisDatum")).AddDays(NINI(R("PlusMinusTage"), 0))
                Else
                    R("ErgebnisDatum") = System.DBNull.Value
                End If
            Next
        Catch ex As Exception
            Universal4.FileIO.WriteErrorLog(ex)
        End Try
    End Sub


    ''' <summary>
    ''' Speichern der Termine in der Datei Termine.xml.
    ''' </summary>
    Public Sub save()
        Try
            ' The schema is written next to the data because load needs both files to rebuild the
            ' column types.
            Me.dtTermine.WriteXml(Application.StartupPath & "\Termine.xml")
            Me.dtTermine.WriteXmlSchema(Application.StartupPath & "\TermineSchema.xml")
        Catch ex As Exception
            Universal4.FileIO.WriteErrorLog(ex)
        End Try
    End Sub

    Public Sub load()
        Try
            ' If either file is missing, the table from init stays in place, keeping its columns
            ' but no rows.
            If My.Computer.FileSystem.FileExists(Application.StartupPath & "\Termine.xml") Then
                If My.Computer.FileSystem.FileExists(Application.StartupPath & "\TermineSchema.xml") Then
                    Dim xTable As New DataTable
                    xTable.ReadXmlSchema(Application.StartupPath & "\TermineSchema.xml")
                    xTable.ReadXml(Application.StartupPath & "\Termine.xml")
                    Me.dtTermine = xTable
                End If
            End If
        Catch ex As Exception
            Universal4.FileIO.WriteErrorLog(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Starten des Bearbeiten-Dialoges.
    ''' </summary>
    Public Sub bearbeiten()
        Try
            ' Rebuilding and reloading first means the dialog always starts from what is on disk,
            ' dropping unsaved in-memory changes.
            init()
            load()
            Using xForm As New frmVariableTermine
                With xForm
                    With .gTermine
                        .DataSource = Me.dtTermine
                        .RepositoryItems.Add(GetTypesAsRepItem)
                    End With
                    ' The lookup by "repType" depends on GetTypesAsRepItem giving the combo box
                    ' that name.
                    .gcol_Typ.ColumnEdit = .gTermine.RepositoryItems("repType")
                    ' Grid edits go straight into dtTermine; only OK writes them to the files.
                    If .ShowDialog = DialogResult.OK Then
                        save()
                    End If
                End With
            End Using
        Catch ex As Exception
            Universal4.FileIO.WriteErrorLog(ex)
        End Try
    End Sub


    Private Sub pdtTermine_TableNewRow(ByVal sender As Object, ByVal e As System.Data.DataTableNewRowEventArgs) Handles pdtTermine.TableNewRow
        Try
            With e.Row
                .Item("Basis") = System.DBNull.Value
                .Item("BasisDatum") = System.DBNull.Value
                .Item("ErgebnisDatum") = System.DBNull.Value
                .Item("Typ") = "Allgemein"
                .Item("PlusMinusTage") = 0
                .Item("Relevanz") = 0
                .Item("Bezeichnung") = ""
                ' TableNewRow fires from NewRow before the row is added, so getNextSortierung sees
                ' only existing rows.
                .Item("Sortierung") = getNextSortierung()
            End With
        Catch ex As Exception
            Universal4.FileIO.WriteErrorLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the highest Sortierung plus one, for example 6 when the largest value is 5, and 1
    ''' for an empty table. An exception also gives 1.
    ''' </summary>
    Private Function getNextSortierung() As Integer
    Dim xReturn As Integer
        Try
            xReturn = 0
            For Each R As DataRow In Me.pdtTermine.Rows
                If NINI(R("Sortierung"), 0) > xReturn Then
                    xReturn = NINI(R("Sortierung"), 0)
                End If
            Next
            Return xReturn + 1

        Catch ex As Exception
            Return 1
        End Try
    End Function

    ''' <summary>
    ''' Inserts one read-only date column per stored appointment in front of the first visible
    ''' column whose caption contains "Liefertermin". It fills those columns for every data row from
    ''' that row's delivery date and type. Nothing happens when no such column is visible.
    ''' </summary>
    Public Sub TermineEinfügen(ByRef gTermine As DevExpress.XtraGrid.Views.Grid.GridView, ByRef gDatatable As DataTable)
    Dim c, i As Integer
    Dim xFieldname As String = String.Empty
        Try
            c = -1
            i = -1
            For Each gCol As GridColumn In gTermine.Columns
                If gCol.Caption.Contains("Liefertermin") And gCol.Visible Then
                    ' The absolute index is the insert position in the column collection; the
                    ' visible index is the on-screen position given to each new column.
                    c = gCol.AbsoluteIndex
                    i = gCol.VisibleIndex
                    xFieldname = gCol.FieldName
                    Exit For
                End If
            Next
            If c > -1 Then
                '----------------------------------------------#Spalten einfügen#----------------------------------------------
                For Each tcol As DataRow In Me.pdtTermine.Select("", "Sortierung DESC")
                    Dim xGridColumn As New GridColumn
                    With xGridColumn
                        .Name = "gcol" & NINS(tcol("Bezeichnung"))
                        .FieldName = "field" & NINS(tcol("Bezeichnung"))
                        .Caption = NINS(tcol("Bezeichnung"))
                        .AppearanceHeader.TextOptions.VAlignment = VertAlignment.Bottom
                        .AppearanceHeader.TextOptions.HAlignment = HorzAlignment.Near
                        .AppearanceHeader.Options.UseTextOptions = True
                        .OptionsColumn.AllowEdit = False
                        .ToolTip = .Caption
                        .Visible = True
                        .VisibleIndex = i
                    End With
                    ' Both the grid column and the data column are keyed by "field" plus
                    ' Bezeichnung. A repeated call, or two appointments with the same Bezeichnung,
                    ' therefore adds nothing twice.
                    If gTermine.Columns.ColumnByFieldName("field" & NINS(tcol("Bezeichnung"))) Is Nothing Then
                        gTermine.Columns.Insert(c, xGridColumn)
                    End If
                    If Not gDatatable.Columns.Contains("field" & NINS(tcol("Bezeichnung"))) Then
                        gDatatable.Columns.Add("field" & NINS(tcol("Bezeichnung")), GetType(DateTime))
                    End If
                Next
                '-------------------------------------------#Spalten einfügen ENDE#-------------------------------------------
                '----------------------------------------------#Termin NachTrag#----------------------------------------------
                If Me.dtTermine.Rows.Count > 0 Then
                    For Each R As DataRow In gDatatable.Rows
                        ' calc overwrites ErgebnisDatum in every appointment row, so the copy
                        ' below must follow it for the same data row.
                        calc(NINT(R(xFieldname)))
                        For Each tcol As DataRow In Me.dtTermine.Rows
                            ' Option Compare Text makes these "=" tests case-insensitive. An
                            ' appointment of type "Allgemein" applies to every row. The data table
                            ' must have a Bemerkung_TerminTyp column; otherwise the exception is
                            ' logged and the remaining rows stay unfilled.
                            If NINS(R("Bemerkung_TerminTyp")) = NINS(tcol("Typ")) Or NINS(tcol("Typ")) = "Allgemein" Then
                                R("field" & NINS(tcol("Bezeichnung"))) = tcol("ErgebnisDatum")
                            End If
                        Next
                    Next
                    ' Style conditions are built only when appointments exist, after all columns
                    ' have been created.
                    CreateStyleConditions(gTermine)
                End If
            End If
        Catch ex As Exception
            Universal4.FileIO.WriteErrorLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Recalculates only the focused row, using the given type instead of a column value. It writes
    ''' into the "field" columns that the other overload created.
    ''' </summary>
    Public Sub TermineEinfügen(ByRef gTermine As DevExpress.XtraGrid.Views.Grid.GridView, ByVal xMyType As String)
        Try
            Dim xFieldname As String = String.Empty
            For Each gCol As GridColumn In gTermine.Columns
                ' Unlike the other overload, this matches on FieldName rather than caption and
                ' ignores visibility.
                If gCol.FieldName.Contains("Liefertermin") Then
                    xFieldname = gCol.FieldName
                    Exit For
                End If
            Next

            If xFieldname.Length > 0 Then
                calc(NINT(gTermine.GetFocusedRowCellValue(xFieldname)))
                For Each tcol As DataRow In Me.dtTermine.Rows
                    If NINS(xMyType) = NINS(tcol("Typ")) Or NINS(tcol("Typ")) = "Allgemein" Then
                        gTermine.SetFocusedRowCellValue("field" & NINS(tcol("Bezeichnung")), tcol("ErgebnisDatum"))
                    End If
                Next
            End If

        Catch ex As Exception
            Universal4.FileIO.WriteErrorLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Each appointment column gets four colour rules relative to today and this week's Monday. On
    ''' a Wednesday, Monday is today - 2, so red covers dates before today. Yellow runs from
    ''' yesterday to today + 5, blue from today + 4 to today + 12, and green applies after today +
    ''' 11.
    ''' </summary>
    Private Sub CreateStyleConditions(ByRef gvTermine As DevExpress.XtraGrid.Views.Grid.GridView)
        Try
            For Each tcol As DataRow In Me.dtTermine.Rows
                Dim fcNow As New DevExpress.XtraGrid.StyleFormatCondition
                Dim fcPast As New DevExpress.XtraGrid.StyleFormatCondition
                Dim fcPasttoThisWeek As New DevExpress.XtraGrid.StyleFormatCondition
                Dim fcStartToThisWeek As New DevExpress.XtraGrid.StyleFormatCondition
                With fcNow                                                             'grün
                    .Appearance.Options.UseBackColor = True
                    .Appearance.BackColor = Color.Green
                    .Appearance.Options.UseForeColor = True
                    .Appearance.ForeColor = Color.White
                    .ApplyToRow = False
                    .Column = gvTermine.Columns("field" & NINS(tcol("Bezeichnung")))
                    .Condition = DevExpress.XtraGrid.FormatConditionEnum.Greater
                    ' (DayOfWeek + 6) Mod 7 days back is this week's Monday, also on a Sunday (0).
                    ' On a Wednesday, Monday is today - 2. Green marks dates after next week's
                    ' Sunday (Monday + 13).
                    .Value1 = Now.Date.AddDays(((Now.DayOfWeek + 6) Mod 7) * -1).AddDays(6).AddDays(1).AddDays(6)
                End With
                With fcPast                                                            'blau
                    .Appearance.Options.UseBackColor = True
                    .Appearance.BackColor = Color.Blue
                    .Appearance.Options.UseForeColor = True
                    .Appearance.ForeColor = Color.White
                    .ApplyToRow = False
                    .Column = gvTermine.Columns("field" & NINS(tcol("Bezeichnung")))
                    .Condition = DevExpress.XtraGrid.FormatConditionEnum.Between
                    ' Monday + 6 is this week's Sunday; Value2 is Monday + 14, the Monday two
                    ' weeks ahead.
                    .Value1 = Now.Date.AddDays(((Now.DayOfWeek + 6) Mod 7) * -1).AddDays(6)
                    .Value2 = Now.Date.AddDays(((Now.DayOfWeek + 6) Mod 7) * -1).AddDays(6).AddDays(1).AddDays(7)
                End With
                With fcPasttoThisWeek                          'gelb
                    .Appearance.Options.UseBackColor = True
                    .Appearance.BackColor = Color.Yellow
                    .Appearance.Options.UseForeColor = True
                    .Appearance.ForeColor = Color.Black
                    .ApplyToRow = False
                    .Column = gvTermine.Columns("field" & NINS(tcol("Bezeichnung")))
                    .Condition = DevExpress.XtraGrid.FormatConditionEnum.Between
                    .Value1 = Now.Date.AddDays(-1)
                    ' Monday + 7 is next week's Monday.
                    .Value2 = Now.Date.AddDays(((Now.DayOfWeek + 6) Mod 7) * -1).AddDays(7)
                End With

                With fcStartToThisWeek                          'rot
                    .Appearance.Options.UseBackColor = True
                    .Appearance.BackColor = Color.Red
                    .Appearance.Options.UseForeColor = True
                    .Appearance.ForeColor = Color.White
                    .ApplyToRow = False
                    .Column = gvTermine.Columns("field" & NINS(tcol("Bezeichnung")))
                    .Condition = DevExpress.XtraGrid.FormatConditionEnum.Less
                    .Value1 = Now.Date
                End With
                Dim xColumn As GridColumn = gvTermine.Columns("field" & NINS(tcol("Bezeichnung")))
                If xColumn IsNot Nothing Then
                    ' Deleting this column's old conditions first, walking backwards so removals
                    ' don't shift unvisited indexes, keeps repeated calls from stacking duplicate
                    ' rules.
                    For j As Integer = gvTermine.FormatConditions.Count - 1 To 0 Step -1
                        If gvTermine.FormatConditions(j).Column Is xColumn Then
                            gvTermine.FormatConditions.RemoveAt(j)
                        End If
                    Next
                End If
                ' The four conditions are new objects, so these Contains checks find nothing
                ' already present.
                If Not gvTermine.FormatConditions.Contains(fcNow) Then
                    gvTermine.FormatConditions.Add(fcNow)
                End If
                If Not gvTermine.FormatConditions.Contains(fcPast) Then
                    gvTermine.FormatConditions.Add(fcPast)
                End If
                If Not gvTermine.FormatConditions.Contains(fcPasttoThisWeek) Then
                    gvTermine.FormatConditions.Add(fcPasttoThisWeek)
                End If
                If Not gvTermine.FormatConditions.Contains(fcStartToThisWeek) Then
                    gvTermine.FormatConditions.Add(fcStartToThisWeek)
                End If
            Next
        Catch ex As Exception
            Universal4.FileIO.WriteErrorLog(ex)
        End Try
    End Sub

    Public Function GetTypesAsRepItem() As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
        Try
            'Termintyp einlesen
            Dim RepItemComboBoxType As New DevExpress.XtraEditors.Repository.RepositoryItemComboBox
            Dim xTermintyp As String = String.Empty
            ' Types come from the TERMINTYP section of the INI file named after the product in the
            ' startup folder, as a semicolon-separated list.
            xTermintyp = CType(INIRead(Application.StartupPath & "\" & My.Application.Info.ProductName & ".ini", "TERMINTYP", "Typen", ""), String)
            Dim Termintype() As String = Split(xTermintyp, ";")
            'Inhalt des repItemComboBox setzen
            If Termintype.Length > 0 And xTermintyp.Length > 0 Then
                For Each item As String In Termintype
                    ' Repeated names in the INI list are added only once.
                    If Not RepItemComboBoxType.Items.Contains(item) Then
                        RepItemComboBoxType.Items.Add(item)
                    End If
                Next
            Else
                ' A missing or empty setting seeds the INI with "Allgemein" as both the type list
                ' and the default, so that type is always offered.
                INIWrite(Application.StartupPath & "\" & My.Application.Info.ProductName & ".ini", "TERMINTYP", "Typen", "Allgemein")
                INIWrite(Application.StartupPath & "\" & My.Application.Info.ProductName & ".ini", "TERMINTYP", "Standardwert", "Allgemein")
                RepItemComboBoxType.Items.Add("Allgemein")
            End If
            With RepItemComboBoxType
                .Name = "repType"
                ' With the text editor disabled, users can only pick an existing type and cannot
                ' type a new one.
                .TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
                .ValidateOnEnterKey = True
            End With
            Return RepItemComboBoxType
        Catch ex As Exception
            ' On failure the caller gets an empty combo box without the "repType" name.
            Return New DevExpress.XtraEditors.Repository.RepositoryItemComboBox
        End Try
    End Function

End Class
