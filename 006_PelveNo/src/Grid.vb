' Stores DevExpress grid view layouts per user, program, form and grid control in the GridLayouts
' table. It also keeps one GridLayoutStatus row of display settings per grid, resets views, prints
' grids with a header and footer, and finds navigator buttons by tag. A layout goes from
' SaveLayoutToStream into a string of "|"-prefixed decimal byte values and is inserted as one row
' per view. It comes back through the private Load, which splits the string, rebuilds the stream
' and restores each view whose name matches the row. List box entries hold a layout name and its
' LayoutID, and the list-box overloads of Delete, Load and Ansicht read the ID back as the second
' "|"-separated piece, so List or Save must fill the list first.
Option Strict Off
Option Explicit On
Imports DevExpress.XtraGrid.Views.Card
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Base
Imports System.IO
Imports System.Text
Imports System.Data.OleDb
Imports DevExpress.Data
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports SELDARIO_VB4
Imports SELDARIO_VB4.MyZahlen
Imports Universal4.Database
Imports Universal4.FileIO
''' <summary>
''' Holds no state of its own; all work is done by Shared members of the nested classes.
''' </summary>
Public Class Grid
    Public Class View
        ''' <summary>
        ''' Saves, lists, loads and deletes layouts in GridLayouts, reads and writes the
        ''' GridLayoutStatus settings row, and resets views. Each method catches its own exceptions,
        ''' writes them to ERROR.LOG through WriteErrorLog and reports failure through its return
        ''' value instead of throwing.
        ''' </summary>
        Public Class Layout
            ''' <summary>
            ''' Speichert das aktuelle Layout aller vorhandenen Views
            ''' </summary>
            ''' <returns>True=alles in Ordnung, False=Fehler</returns>
            Public Shared Function Save(UserID As Integer, Programmname As String, Formularname As String, ByRef GridControl As DevExpress.XtraGrid.GridControl) As Boolean
                ' Writes one row per view under the fixed name LastUsedView, which the Load
                ' overload taking UserID, ProgrammName and FormularName reads back and then
                ' deletes. Older LastUsedView rows are not removed here, so they pile up until
                ' that Load consumes them. If NewID returns -1 for a later view, the method
                ' returns False, but the rows already inserted for earlier views stay in the
                ' table.
                Try
                    For ViewCount As Integer = 0 To GridControl.Views.Count - 1
                        Dim LayoutID As Integer

                        ' Gets a separate LayoutID for each view, so a grid with two views uses
                        ' two IDs for one save. The -1 passed as the last argument is the value
                        ' checked below as failure.
                        LayoutID = MyDatenbank.NewID("GridLayouts", "LayoutID", -1)
                        If LayoutID <> -1 Then
                            Dim MemStream As MemoryStream = New MemoryStream()
                            Dim LayoutByte() As Byte
                            Dim Werte As StringBuilder
                            Dim Daten As ArrayList

                            ' FullLayout writes every layout option of the view, and the private
                            ' Load restores with the same option so the stream is read the same
                            ' way.
                            GridControl.Views(ViewCount).SaveLayoutToStream(MemStream, OptionsLayoutBase.FullLayout)
                            MemStream.Seek(0, SeekOrigin.Begin)
                            LayoutByte = MemStream.ToArray()
                            MemStream = Nothing
                            Werte = New StringBuilder("")
                            ' Encodes each byte as "|" followed by its decimal value, so the text
                            ' always starts with "|". For example, bytes 60, 63 and 120 become
                            ' "|60|63|120", which the private Load splits back, skipping the empty
                            ' first piece.
                            For ByteCount As Integer = 0 To LayoutByte.Length - 1
                                Werte.Append("|")
                                Werte.Append(LayoutByte(ByteCount))
                            Next
                            LayoutByte = Nothing
                            Daten = New ArrayList
                            Daten.Clear()
                            DBSParameterAdd(Daten, LayoutID, "[LayoutID]", OleDbType.Integer, 0, False)
                            DBSParameterAdd(Daten, UserID, "[UserID]", OleDbType.Integer, 0, False)
                            DBSParameterAdd(Daten, Programmname, "[ProgrammName]", OleDbType.VarChar, 255, False)
                            DBSParameterAdd(Daten, Formularname, "[FormularName]", OleDbType.VarChar, 255, False)
                            DBSParameterAdd(Daten, GridControl.Name, "[GridControlName]", OleDbType.VarChar, 255, False)
                            DBSParameterAdd(Daten, GridControl.Views(ViewCount).Name, "[GridViewName]", OleDbType.VarChar, 255, False)
                            DBSParameterAdd(Daten, "LastUsedView", "[LayoutName]", OleDbType.VarChar, 255, False)
                            ' LongVarChar with size 0 holds text of any length, and the encoded
                            ' layout takes two to four characters per byte.
                            DBSParameterAdd(Daten, Werte.ToString, "[Layout]", OleDbType.LongVarChar, 0, False)
                            Werte = Nothing
                            DBSInsert("[GridLayouts]", Daten, False, False)
                            Daten = Nothing
                        Else
                            Return False
                        End If
                    Next
                    Return True
                Catch ex As Exception
                    Call WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
                    Return False
                End Try
            End Function
            ''' <summary>
            ''' Speichert das aktuelle Layout aller vorhandenen Views
            ''' </summary>
            ''' <returns>True=alles in Ordnung, False=Fehler</returns>
            Public Shared Function Save(UserID As Integer, Programmname As String, Formularname As String, ByRef ListBoxControl As DevExpress.XtraEditors.ListBoxControl, ByRef GridControl As DevExpress.XtraGrid.GridControl, LayoutName As String) As Boolean
                ' Does the same encoding and insert as the first Save, but under a caller-chosen
                ' LayoutName. For a UserID other than 0 it also adds the layout to the list box,
                ' selects it and shows a confirmation. Those UI steps sit inside the per-view
                ' loop, so a grid with two views gets two list entries and two messages, each with
                ' its own LayoutID. Rows saved with UserID 0 leave the list box alone; List shows
                ' them to other users only when they are named STANDARDLAYOUT.
                Try
                    For ViewCount As Integer = 0 To GridControl.Views.Count - 1
                        Dim LayoutID As Integer

                        LayoutID = MyDatenbank.NewID("GridLayouts", "LayoutID", -1)
                        If LayoutID <> -1 Then
                            Dim MemStream As MemoryStream = New MemoryStream()
                            Dim LayoutByte() As Byte
                            Dim Werte As StringBuilder
                            Dim Daten As ArrayList

                            GridControl.Views(ViewCount).SaveLayoutToStream(MemStream, OptionsLayoutBase.FullLayout)
                            MemStream.Seek(0, SeekOrigin.Begin)
                            LayoutByte = MemStream.ToArray()
                            MemStream = Nothing
                            Werte = New StringBuilder("")
                            For ByteCount As Integer = 0 To LayoutByte.Length - 1
                                Werte.Append("|")
                                Werte.Append(LayoutByte(ByteCount))
                            Next
                            LayoutByte = Nothing
                            Daten = New ArrayList
                            Daten.Clear()
                            DBSParameterAdd(Daten, LayoutID, "[LayoutID]", OleDbType.Integer, 0, False)
                            DBSParameterAdd(Daten, UserID, "[UserID]", OleDbType.Integer, 0, False)
                            DBSParameterAdd(Daten, Programmname, "[ProgrammName]", OleDbType.VarChar, 255, False)
                            DBSParameterAdd(Daten, Formularname, "[FormularName]", OleDbType.VarChar, 255, False)
                            DBSParameterAdd(Daten, GridControl.Name, "[GridControlName]", OleDbType.VarChar, 255, False)
                            DBSParameterAdd(Daten, GridControl.Views(ViewCount).Name, "[GridViewName]", OleDbType.VarChar, 255, False)
                            DBSParameterAdd(Daten, LayoutName, "[LayoutName]", OleDbType.VarChar, 255, False)
                            DBSParameterAdd(Daten, Werte.ToString, "[Layout]", OleDbType.LongVarChar, 0, False)
                            Werte = Nothing
                            DBSInsert("[GridLayouts]", Daten, False, False)
                            Daten = Nothing

                            If UserID <> 0 Then
                                Werte = New StringBuilder
                                Werte.Append(LayoutName)
                                ' The entry text is the name, then the separator from
                                ' MyText.Leerzeichen(1000, "|"), then the ID. Consumers read the
                                ' ID as piece 1 of Split("|"c), so a "|" inside the layout name
                                ' would push the ID out of that piece.
                                Werte.Append(MyText.Leerzeichen(1000, "|"))
                                Werte.Append(LayoutID)
                                ListBoxControl.Items.Add(Werte.ToString())
                                Werte = Nothing
                                ' Selecting the new entry makes it the one the writing Ansicht
                                ' overload stores as LastUsedLayoutID when it is called with this
                                ' list box.
                                ListBoxControl.SelectedIndex = ListBoxControl.Items.Count - 1
                                Werte = New StringBuilder
                                Werte.Append("Das Layot wurde erfolgreich unter dem Namen ")
                                Werte.Append(LayoutName)
                                Werte.Append(" gepeichert.")
                                XtraMessageBox.Show(Werte.ToString, "Speichern erfolgreich")
                                Werte = Nothing
                            End If
                        Else
                            Return False
                        End If
                    Next
                    Return True

                Catch ex As Exception
                    Call WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
                    Return False
                End Try
            End Function
            ''' <summary>
            ''' Asks for a name through frmLayoutName and passes the trimmed text to the named Save.
            ''' Cancel, or any result other than OK, returns False without writing anything. A name
            ''' that is empty after trimming is passed on as it is.
            ''' </summary>
            Public Shared Function Save(UserID As Integer, Programmname As String, Formularname As String, ByRef ListBoxControl As DevExpress.XtraEditors.ListBoxControl, ByRef GridControl As DevExpress.XtraGrid.GridControl) As Boolean
                Try
                    Dim frmLayoutName As New frmLayoutName

                    If frmLayoutName.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        Return (Save(UserID, Programmname, Formularname, ListBoxControl, GridControl, frmLayoutName.teLayoutName.Text.Trim))
                    Else
                        Return False
                    End If

                Catch ex As Exception
                    Call WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
                    Return False
                End Try
            End Function
            ''' <summary>
            ''' Liest alle vorhandenen Layouts ein und speichert sie in die ListBoxControl
            ''' </summary>
            Public Shared Function List(UserID As Integer, ProgrammName As String, FormularName As String, GridControlName As String, ByRef ListBoxControl As DevExpress.XtraEditors.ListBoxControl) As Boolean
                ' Fills the list box from the array overload, putting the first row named
                ' STANDARDLAYOUT at the top and the other rows after it in query order. The name
                ' is compared trimmed and case-insensitive. If the query yields nothing, the
                ' method returns False and the current items stay. Otherwise the box is cleared
                ' first, which also drops its selection.
                Try
                    Dim Layouts(,) As String
                    Dim Text As StringBuilder

                    Layouts = List(UserID, ProgrammName, FormularName, GridControlName)
                    If Layouts IsNot Nothing AndAlso Layouts.Length > 0 Then
                        ListBoxControl.Items.Clear()
                        ' Length counts both columns, so halving it gives the row count. For
                        ' example, three layouts form a 3 by 2 array with Length 6, and the loop
                        ' runs over rows 0 to 2.
                        For LayoutsCount As Integer = 0 To MyInt(Layouts.Length / 2, -1) - 1
                            If Layouts(LayoutsCount, 1).Trim.ToUpper = "STANDARDLAYOUT" Then
                                Text = New StringBuilder
                                Text.Append(Layouts(LayoutsCount, 1))
                                Text.Append(MyText.Leerzeichen(1000, "|"))
                                Text.Append(Layouts(LayoutsCount, 0))
                                ListBoxControl.Items.Add(Text.ToString)
                                Text = Nothing

                                ' Only the first standard layout is listed. Further rows with that
                                ' name are dropped, because the second loop skips every
                                ' STANDARDLAYOUT row.
                                Exit For
                            End If
                        Next
                        For LayoutsCount As Integer = 0 To MyInt(Layouts.Length / 2, -1) - 1
                            If Layouts(LayoutsCount, 1).Trim.ToUpper <> "STANDARDLAYOUT" Then
                                Text = New StringBuilder
                                Text.Append(Layouts(LayoutsCount, 1))
                                Text.Append(MyText.Leerzeichen(1000, "|"))
                                Text.Append(Layouts(LayoutsCount, 0))
                                ListBoxControl.Items.Add(Text.ToString)
                                Text = Nothing
                            End If
                        Next

                        Return True
                    Else
                        Return False
                    End If

                Catch ex As Exception
                    Call WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
                    Return False
                End Try
            End Function
            ''' <summary>
            ''' Liest alle vorhandenen Layouts ein und gibt sie als Array zurück (LayoutID, LayoutName)
            ''' </summary>
            Public Shared Function List(UserID As Integer, ProgrammName As String, FormularName As String, GridControlName As String) As String(,)
                ' Returns a rows-by-2 string array with the LayoutID in column 0 and the name in
                ' column 1, one row per stored view row, so a grid with two views lists each saved
                ' layout twice. It matches the user's own rows and rows with UserID 0 named
                ' exactly STANDARDLAYOUT. The parentheses keep the OR together, so the program,
                ' form and grid filters apply to both kinds of row. Nothing is returned for no
                ' rows, a failed read or an exception.
                Try
                    Dim SQL_String As StringBuilder
                    Dim Daten As DataTable = Nothing
                    Dim Ergebnis As String(,)

                    SQL_String = New StringBuilder
                    SQL_String.Append("SELECT ")
                    SQL_String.Append("[LayoutName], [LayoutID] ")
                    SQL_String.Append("FROM ")
                    SQL_String.Append("[GridLayouts] ")
                    SQL_String.Append("WHERE ")
                    SQL_String.Append("([UserID] = ")
                    SQL_String.Append(UserID)
                    SQL_String.Append(" OR ")
                    SQL_String.Append("[UserID] = 0 AND [LayoutName] = 'STANDARDLAYOUT') AND ")
                    SQL_String.Append("[ProgrammName] = '")
                    ' Doubling single quotes keeps a quote in the value from closing the SQL
                    ' string literal: a'b is sent as a''b.
                    SQL_String.Append(Replace(ProgrammName, "'", "''"))
                    SQL_String.Append("' AND ")
                    SQL_String.Append("[FormularName] = '")
                    SQL_String.Append(Replace(FormularName, "'", "''"))
                    SQL_String.Append("' AND ")
                    SQL_String.Append("[GridControlName] = '")
                    SQL_String.Append(Replace(GridControlName, "'", "''"))
                    SQL_String.Append("'")
                    ' DBSRead fills Daten through its first argument. Its Boolean result tells a
                    ' failed read (Nothing) apart from an empty one, which is checked next.
                    If DBSRead(Daten, SQL_String.ToString, Nothing, False, True) = True Then

                        If Daten IsNot Nothing AndAlso Daten.Rows.Count > 0 Then
                            ReDim Ergebnis(Daten.Rows.Count - 1, 1)
                            For DatenRowsCount As Integer = 0 To Daten.Rows.Count - 1
                                ' Column 0 gets the ID and column 1 the name, the reverse of the
                                ' SELECT order; the list-box List overload reads the columns this
                                ' way round.
                                Ergebnis(DatenRowsCount, 0) = NINS(Daten.Rows(DatenRowsCount).Item("LayoutID"), "", "")
                                Ergebnis(DatenRowsCount, 1) = NINS(Daten.Rows(DatenRowsCount).Item("LayoutName"), "", "")
                            Next

                            Return Ergebnis
                        Else
                            Return Nothing
                        End If
                    Else
                        Return Nothing
                    End If

                Catch ex As Exception
                    Call WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
                    Return Nothing
                End Try
            End Function
            ''' <summary>
            ''' Löscht ein Layout aus der Datebank und aus der ListBoxControl
            ''' </summary>
            Public Shared Function Delete(ByRef ListBoxControl As DevExpress.XtraEditors.ListBoxControl) As Boolean
                ' Deletes the layout whose ID is piece 1 of the selected entry, and removes the
                ' entry only after that call returns True. With no selection, SelectedItem is
                ' Nothing, so the ToString call throws and the method logs the error and returns
                ' False.
                Try
                    If Delete(NINI(ListBoxControl.SelectedItem.ToString.Split("|"c)(1), 0, 0)) = True Then
                        ListBoxControl.Items.RemoveAt(ListBoxControl.SelectedIndex)
                        Return True
                    Else
                        Return False
                    End If

                Catch ex As Exception
                    Call WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
                    Return False
                End Try
            End Function
            ''' <summary>
            ''' Löscht ein Layout aus der Datebank
            ''' </summary>
            Public Shared Function Delete(LayoutID As Integer) As Boolean
                ' Removes the rows with this LayoutID. Each view has its own ID, so this removes
                ' only one view's row of a multi-view layout. True only means the statement ran
                ' without an exception; the number of rows removed is not reported.
                Try
                    Dim SQL_String As StringBuilder

                    SQL_String = New StringBuilder
                    SQL_String.Append("DELETE FROM [GridLayouts] WHERE [LayoutID] = ")
                    SQL_String.Append(LayoutID)
                    DBSExecute(SQL_String.ToString, Nothing, False, True, Nothing)

                    Return True
                Catch ex As Exception
                    Call WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
                    Return False
                End Try
            End Function
            ''' <summary>
            ''' Löscht ein Layout aus der Datebank
            ''' </summary>
            Public Shared Function Delete(UserID As Integer, ProgrammName As String, FormularName As String, GridControlName As String, LayoutName As String) As Boolean
                ' Removes all of one user's rows that match program, form, grid and name, which
                ' includes the rows of every view saved under that name. It returns True unless an
                ' exception occurs.
                Try
                    Dim SQL_String As StringBuilder

                    SQL_String = New StringBuilder
                    SQL_String.Append("DELETE FROM ")
                    SQL_String.Append("[GridLayouts] ")
                    SQL_String.Append("WHERE ")
                    SQL_String.Append("[UserID] = ")
                    SQL_String.Append(UserID)
                    SQL_String.Append(" AND ")
                    SQL_String.Append("[ProgrammName] = '")
                    SQL_String.Append(Replace(ProgrammName, "'", "''"))
                    SQL_String.Append("' AND ")
                    SQL_String.Append("[FormularName] = '")
                    SQL_String.Append(Replace(FormularName, "'", "''"))
                    SQL_String.Append("' AND ")
                    SQL_String.Append("[GridControlName] = '")
                    SQL_String.Append(Replace(GridControlName, "'", "''"))
                    SQL_String.Append("' AND ")
                    SQL_String.Append("[LayoutName] = '")
                    SQL_String.Append(Replace(LayoutName, "'", "''"))
                    SQL_String.Append("'")
                    DBSExecute(SQL_String.ToString, Nothing, False, True, Nothing)

                    Return True
                Catch ex As Exception
                    Call WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
                    Return False
                End Try
            End Function
            ''' <summary>
            ''' Shared worker for the public Load overloads. The SELECT it is given must return
            ''' GridViewName and Layout. For each row it restores every view of the grid whose name
            ''' equals GridViewName and skips rows for views the grid does not have. Rows are
            ''' applied in the order returned, so when several rows match one view, the last one
            ''' sets its layout. An empty result returns False and leaves the grid unchanged.
            ''' </summary>
            Private Shared Function Load(SQL_String As String, ByRef GridControl As DevExpress.XtraGrid.GridControl, Optional DeleteLoadedLayouts As Boolean = False) As Boolean
                Try
                    Dim Daten As DataTable = Nothing

                    If DeleteLoadedLayouts = True Then  'LayoutID muss mit eingelesen werden um das Layout nach dem Lesen aus der Datenbank löschen zu können
                        ' Puts the LayoutID column before the first "[" in the statement, which in
                        ' the callers' SELECT strings is [GridViewName]. "SELECT [GridViewName],
                        ' [Layout] FROM ..." becomes "SELECT [LayoutID], [GridViewName], [Layout]
                        ' FROM ...", so the statement must start its column list with a bracketed
                        ' name.
                        SQL_String = SQL_String.Insert(SQL_String.IndexOf("["c), "[LayoutID], ")
                    End If

                    If DBSRead(Daten, SQL_String, Nothing, False, True) = True Then
                        If Daten IsNot Nothing AndAlso Daten.Rows.Count > 0 Then
                            For DatenRowsCount As Integer = 0 To Daten.Rows.Count - 1
                                For GridControlCount As Integer = 0 To GridControl.Views.Count - 1
                                    If NINS(Daten.Rows(DatenRowsCount).Item("GridViewName"), "", "") = GridControl.Views(GridControlCount).Name Then
                                        Dim Layout As String() = NINS(Daten.Rows(DatenRowsCount).Item("Layout"), "", "").Split("|"c)
                                        Dim MemStream As MemoryStream = New MemoryStream()

                                        MemStream.Seek(0, SeekOrigin.Begin)
                                        ' Starts at index 1 because the stored text begins with
                                        ' "|": "|60|63" splits into "", "60" and "63". CByte
                                        ' throws on a piece that is not a number from 0 to 255.
                                        ' The Catch then returns False and the deletion step below
                                        ' never runs.
                                        For LayoutCount As Integer = 1 To Layout.Length - 1
                                            MemStream.WriteByte(CByte(Layout(LayoutCount)))
                                        Next
                                        ' Rewinds after writing so RestoreLayoutFromStream reads
                                        ' from the first byte.
                                        MemStream.Seek(0, SeekOrigin.Begin)
                                        GridControl.Views(GridControlCount).RestoreLayoutFromStream(MemStream, OptionsLayoutBase.FullLayout)
                                    End If
                                Next
                            Next

                            ' Deletion runs only after every row has been restored, one DELETE per
                            ' LayoutID. If any restore throws, no row is deleted and the saved
                            ' layout is still there for the next try.
                            If DeleteLoadedLayouts = True Then
                                For Each Zeile As DataRow In Daten.Rows
                                    DBSExecute("DELETE FROM [GridLayouts] WHERE [LayoutID] = " & CStr(NINI(Zeile.Item("LayoutID"), 0, 0)), Nothing, False, True, Nothing)
                                Next
                            End If

                            Return True
                        Else
                            Return False
                        End If
                    Else
                        Return False
                    End If

                Catch ex As Exception
                    Call WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
                    Return False
                End Try
            End Function
            ''' <summary>
            ''' Lädt das zuletzt verwendete Layout und löscht dieses aus der Datenbank
            ''' </summary>
            Public Shared Function Load(ByRef GridControl As DevExpress.XtraGrid.GridControl, UserID As Integer, ProgrammName As String, FormularName As String) As Boolean
                ' Restores the layout the first Save overload stored under LastUsedView for this
                ' user and grid, then deletes those rows. A second call therefore finds nothing
                ' and returns False until the next save. The filter uses the grid's own Name,
                ' which must equal the GridControlName written when saving.
                Try
                    Dim SQL_String As StringBuilder

                    SQL_String = New StringBuilder
                    SQL_String.Append("SELECT ")
                    SQL_String.Append("[GridViewName], [Layout] ")
                    SQL_String.Append("FROM ")
                    SQL_String.Append("[GridLayouts] ")
                    SQL_String.Append("WHERE ")
                    SQL_String.Append("[UserID] = ")
                    SQL_String.Append(UserID)
                    SQL_String.Append(" AND ")
                    SQL_String.Append("[ProgrammName] = '")
                    SQL_String.Append(Replace(ProgrammName, "'", "''"))
                    SQL_String.Append("' AND ")
                    SQL_String.Append("[FormularName] = '")
                    SQL_String.Append(Replace(FormularName, "'", "''"))
                    SQL_String.Append("' AND ")
                    SQL_String.Append("[GridControlName] = '")
                    SQL_String.Append(GridControl.Name)
                    SQL_String.Append("' AND ")
                    SQL_String.Append("[LayoutName] = 'LastUsedView'")

                    Return (Load(SQL_String.ToString, GridControl, DeleteLoadedLayouts:=True))

                Catch ex As Exception
                    Call WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
                    Return False
                End Try
            End Function
            ''' <summary>
            ''' Lädt das Layout und markiert es in einer ListBoxControl entsprechend
            ''' </summary>
            Public Shared Function Load(ByRef GridControl As DevExpress.XtraGrid.GridControl, ByRef ListBoxControl As DevExpress.XtraEditors.ListBoxControl, UserID As Integer, ProgrammName As String, FormularName As String) As Boolean
                ' Clears the list selection, then loads every row this user has for the grid
                ' regardless of LayoutName, named layouts and LastUsedView rows alike, and deletes
                ' none of them. For each view, the last row returned decides the layout. The list
                ' box is only deselected here, not filled or marked.
                Try
                    Dim SQL_String As StringBuilder

                    ListBoxControl.SelectedIndex = -1

                    SQL_String = New StringBuilder()
                    SQL_String.Append("SELECT ")
                    SQL_String.Append("[GridViewName], [Layout] ")
                    SQL_String.Append("FROM ")
                    SQL_String.Append("[GridLayouts] ")
                    SQL_String.Append("WHERE ")
                    SQL_String.Append("[UserID] = ")
                    SQL_String.Append(UserID)
                    SQL_String.Append(" AND ")
                    SQL_String.Append("[ProgrammName] = '")
                    SQL_String.Append(Replace(ProgrammName, "'", "''"))
                    SQL_String.Append("' AND ")
                    SQL_String.Append("[FormularName] = '")
                    SQL_String.Append(Replace(FormularName, "'", "''"))
                    SQL_String.Append("' AND ")
                    SQL_String.Append("[GridControlName] = '")
                    SQL_String.Append(GridControl.Name)
                    SQL_String.Append("'")

                    Return (Load(SQL_String.ToString, GridControl, DeleteLoadedLayouts:=False))

                Catch ex As Exception
                    Call WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
                    Return False
                End Try
            End Function
            Public Shared Function Load(ByRef GridControl As DevExpress.XtraGrid.GridControl, ByRef ListBoxControl As DevExpress.XtraEditors.ListBoxControl) As Boolean
                ' Loads the layout whose LayoutID is piece 1 of the selected entry. With
                ' SelectedIndex -1, no query runs and the result is False. Each ID belongs to one
                ' view row, so only the view saved under that ID changes.
                Try
                    If ListBoxControl.SelectedIndex <> -1 Then
                        Dim SQL_String As StringBuilder

                        SQL_String = New StringBuilder
                        SQL_String.Append("SELECT ")
                        SQL_String.Append("[GridViewName], [Layout] ")
                        SQL_String.Append("FROM ")
                        SQL_String.Append("[GridLayouts] ")
                        SQL_String.Append("WHERE ")
                        SQL_String.Append("[LayoutID] = ")
                        SQL_String.Append(NINI(ListBoxControl.SelectedItem.ToString.Split("|"c)(1), 0, 0))

                        Return (Load(SQL_String.ToString, GridControl, False))
                    Else
                        Return False
                    End If

                Catch ex As Exception
                    Call WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
                    Return False
                End Try
            End Function
            ''' <summary>
            ''' Status codes returned by the reading Ansicht overload and stored as a byte in the
            ''' Sichtbar column by the writing one. Reading maps 1 to Ein and every other stored
            ''' value to Aus, so a stored NichtVorhanden or Fehler reads back as Aus. Otherwise
            ''' NichtVorhanden and Fehler come only from a missing row or a failed read.
            ''' </summary>
            Public Enum enumStatus As Byte
                Aus = 0
                Ein = 1
                NichtVorhanden = 2
                Fehler = 3
            End Enum
            ''' <summary>
            ''' Returns only the visibility status. It throws away the settings the full overload
            ''' writes into its ByRef arguments, and it passes Nothing so LastUsedLayoutID is not
            ''' read.
            ''' </summary>
            Public Shared Function Ansicht(UserID As Integer, Programmname As String, Formularname As String, GridControlName As String) As enumStatus
                Try
                    ' Starting values passed ByRef; the full overload replaces them only when a
                    ' row exists.
                    Dim Größe As Integer = 0
                    Dim ZusätzlicheFilterAnzeigen As Boolean = False
                    Dim SpaltenbeschriftungAnzeigen As Boolean = True
                    Dim GelöschteAdressenAnzeigen As Boolean = False

                    Return (Ansicht(UserID, Programmname, Formularname, GridControlName, Größe, ZusätzlicheFilterAnzeigen, SpaltenbeschriftungAnzeigen, GelöschteAdressenAnzeigen, Nothing))

                Catch ex As Exception
                    Call WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
                    Return (enumStatus.Fehler)
                End Try
            End Function
            ''' <summary>
            ''' Reads the first GridLayoutStatus row for user, program, form and grid, copies its
            ''' size and three byte flags into the ByRef arguments and returns the status. When a
            ''' list box is passed, it also selects the entry whose ID equals LastUsedLayoutID. The
            ''' list must already be filled, for example by List, for that match to succeed, and
            ''' with no match the selection stays as it was. When no row exists, the arguments keep
            ''' their incoming values.
            ''' </summary>
            Public Shared Function Ansicht(UserID As Integer, Programmname As String, Formularname As String, GridControlName As String, ByRef Größe As Integer, ByRef ZusätzlicheFilterAnzeigen As Boolean, ByRef SpaltenbeschriftungAnzeigen As Boolean, ByRef GelöschteAdressenAnzeigen As Boolean, ByRef ListBoxControl As DevExpress.XtraEditors.ListBoxControl) As enumStatus
                Try
                    Dim SQL_String As StringBuilder
                    Dim Daten As DataTable = Nothing

                    SQL_String = New StringBuilder
                    SQL_String.Append("SELECT ")
                    SQL_String.Append("[Sichtbar], [Groesse], [ZusaetzlicheFilter], [Spaltenbeschriftung], [Geloeschte] ")
                    ' LastUsedLayoutID is read only when a list box is given, because only the
                    ' list box branch uses it.
                    If ListBoxControl IsNot Nothing Then
                        SQL_String.Append(", [LastUsedLayoutID] ")
                    End If
                    SQL_String.Append("FROM")
                    SQL_String.Append("[GridLayoutStatus] ")
                    SQL_String.Append("WHERE ")
                    SQL_String.Append("[UserID] = ")
                    SQL_String.Append(UserID)
                    SQL_String.Append(" AND ")
                    SQL_String.Append("[ProgrammName] = '")
                    SQL_String.Append(Replace(Programmname, "'", "''"))
                    SQL_String.Append("' AND ")
                    SQL_String.Append("[FormularName] = '")
                    SQL_String.Append(Replace(Formularname, "'", "''"))
                    SQL_String.Append("' AND ")
                    ' The column is spelled GridContolName, the same name the writing overload
                    ' uses, so reads and writes address the same row.
                    SQL_String.Append("[GridContolName] = '")
                    SQL_String.Append(Replace(GridControlName, "'", "''"))
                    SQL_String.Append("'")

                    If DBSRead(Daten, SQL_String.ToString, Nothing, False, True) = True Then
                        If Daten IsNot Nothing Then
                            If Daten.Rows.Count > 0 Then
                                Größe = NINI(Daten.Rows(0).Item("Groesse"), 0, 0)
                                ' ByteToBoolean reads back the bytes that BooleanToByte produced
                                ' in the writing overload, so the two helpers form the round trip
                                ' for each flag.
                                ZusätzlicheFilterAnzeigen = ByteToBoolean(CByte(NINI(Daten.Rows(0).Item("ZusaetzlicheFilter"), 0, 0)), False)
                                SpaltenbeschriftungAnzeigen = ByteToBoolean(CByte(NINI(Daten.Rows(0).Item("Spaltenbeschriftung"), 0, 0)), False)
                                GelöschteAdressenAnzeigen = ByteToBoolean(CByte(NINI(Daten.Rows(0).Item("Geloeschte"), 0, 0)), False)

                                If ListBoxControl IsNot Nothing Then
                                    For LayoutCount As Integer = 0 To ListBoxControl.Items.Count - 1
                                        ' Compares piece 1 of each entry with the stored ID as
                                        ' integers and stops at the first match.
                                        If NINI(ListBoxControl.Items(LayoutCount).ToString.Split("|"c)(1), 0, 0) = NINI(Daten.Rows(0).Item("LastUsedLayoutID"), 0, 0) Then
                                            ListBoxControl.SelectedIndex = LayoutCount
                                            Exit For
                                        End If
                                    Next
                                End If

                                If NINI(Daten.Rows(0).Item("Sichtbar"), 0, 0) = 1 Then
                                    Return (enumStatus.Ein)
                                Else
                                    Return (enumStatus.Aus)
                                End If
                            Else
                                ' An empty result and a missing table both mean no settings were
                                ' saved yet; only a failed read returns Fehler.
                                Return (enumStatus.NichtVorhanden)
                            End If
                        Else
                            Return (enumStatus.NichtVorhanden)
                        End If
                    Else
                        Return (enumStatus.Fehler)
                    End If

                Catch ex As Exception
                    Call WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
                    Return (enumStatus.Fehler)
                End Try
            End Function
            ''' <summary>
            ''' Writes the settings as a new row: it issues a DELETE for the row matching user,
            ''' program, form and grid, then inserts the status, size and flags. The status is
            ''' stored as a byte and the three flags as bytes. It returns True unless an exception
            ''' occurs; the DELETE's effect is not checked.
            ''' </summary>
            Public Shared Function Ansicht(UserID As Integer, ProgrammName As String, FormularName As String, GridControlName As String, Status As enumStatus, Größe As Integer, ZusätzlicheFilterAnzeigen As Boolean, SpaltenbeschriftungAnzeigen As Boolean, GelöschteAdressenAnzeigen As Boolean, ByRef ListBoxControl As DevExpress.XtraEditors.ListBoxControl) As Boolean
                Try
                    Dim SQL_String As StringBuilder
                    Dim Daten As ArrayList

                    SQL_String = New StringBuilder
                    SQL_String.Append("DELETE FROM ")
                    SQL_String.Append("[GridLayoutStatus] ")
                    SQL_String.Append("WHERE ")
                    SQL_String.Append("[UserID] = ")
                    SQL_String.Append(UserID)
                    SQL_String.Append(" AND ")
                    SQL_String.Append("[ProgrammName] = '")
                    SQL_String.Append(Replace(ProgrammName, "'", "''"))
                    SQL_String.Append(" ' AND ")
                    SQL_String.Append("[FormularName] = '")
                    SQL_String.Append(Replace(FormularName, "'", "''"))
                    SQL_String.Append(" ' AND ")
                    SQL_String.Append("[GridContolName] = '")
                    SQL_String.Append(Replace(GridControlName, "'", "''"))
                    SQL_String.Append(" '")
                    DBSExecute(SQL_String.ToString, Nothing, False, True, Nothing)

                    Daten = New ArrayList
                    Daten.Clear()
                    DBSParameterAdd(Daten, UserID, "[UserID]", OleDbType.Integer, 0, False)
                    DBSParameterAdd(Daten, ProgrammName, "[ProgrammName]", OleDbType.VarChar, 255, False)
                    DBSParameterAdd(Daten, FormularName, "[FormularName]", OleDbType.VarChar, 255, False)
                    DBSParameterAdd(Daten, GridControlName, "[GridContolName]", OleDbType.VarChar, 255, False)
                    ' CByte(Status) stores the enum's number, 0 to 3, which the reading overload
                    ' compares with 1.
                    DBSParameterAdd(Daten, CByte(Status), "[Sichtbar]", OleDbType.TinyInt, 0, False)
                    DBSParameterAdd(Daten, Größe, "[Groesse]", OleDbType.Integer, 0, False)
                    ' BooleanToByte turns each flag into the byte that ByteToBoolean reads back.
                    DBSParameterAdd(Daten, BooleanToByte(ZusätzlicheFilterAnzeigen, 0), "[ZusaetzlicheFilter]", OleDbType.TinyInt, 0, False)
                    DBSParameterAdd(Daten, BooleanToByte(SpaltenbeschriftungAnzeigen, 0), "[Spaltenbeschriftung]", OleDbType.TinyInt, 0, False)
                    DBSParameterAdd(Daten, BooleanToByte(GelöschteAdressenAnzeigen, 0), "[Geloeschte]", OleDbType.TinyInt, 0, False)
                    ' The last used layout is stored only when the list box has items and one of
                    ' them is selected.
                    If ListBoxControl IsNot Nothing AndAlso ListBoxControl.Items.Count > 0 AndAlso ListBoxControl.SelectedItem IsNot Nothing Then
                        DBSParameterAdd(Daten, NINI(ListBoxControl.SelectedItem.ToString.Split("|"c)(1), 0, 0), "[LastUsedLayoutID]", OleDbType.Integer, 0, False)
                    End If
                    DBSInsert("[GridLayoutStatus]", Daten, False, False)
                    Daten = Nothing

                    Return True
                Catch ex As Exception
                    Call WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
                    Return False
                End Try
            End Function
            ''' <summary>
            ''' Resets each view by choosing the overload from its exact runtime type name. A view
            ''' whose type name is none of the four, such as a subclass with its own name, is left
            ''' unchanged. A failing view does not stop the loop; it only makes the overall result
            ''' False.
            ''' </summary>
            Public Shared Function Reset(ByRef GridControl As DevExpress.XtraGrid.GridControl) As Boolean
                Try
                    Dim Result As Boolean = True

                    For GridViewCount As Integer = 0 To GridControl.Views.Count - 1

                        Select Case GridControl.Views(GridViewCount).GetType.Name
                            Case "GridView"
                                ' The static type of the CType result picks the overload at
                                ' compile time, so each case calls the reset written for that view
                                ' type.
                                If Reset(CType(GridControl.Views(GridViewCount), DevExpress.XtraGrid.Views.Grid.GridView)) = False Then Result = False
                            Case "CardView"
                                If Reset(CType(GridControl.Views(GridViewCount), DevExpress.XtraGrid.Views.Card.CardView)) = False Then Result = False
                            Case "BandedGridView"
                                If Reset(CType(GridControl.Views(GridViewCount), DevExpress.XtraGrid.Views.BandedGrid.BandedGridView)) = False Then Result = False
                            Case "AdvBandedGridView"
                                If Reset(CType(GridControl.Views(GridViewCount), DevExpress.XtraGrid.Views.BandedGrid.AdvBandedGridView)) = False Then Result = False
                        End Select
                    Next
                    Return Result

                Catch ex As Exception
                    Call WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
                    Return False
                End Try
            End Function
            ''' <summary>
            ''' Resets the whole grid control that owns the view, not just this view, so its other
            ''' views lose their filters and sorting as well.
            ''' </summary>
            Public Shared Function Reset(ByRef GridView As DevExpress.XtraGrid.Views.Base.BaseView) As Boolean
                Try

                    Return (Reset(GridView.GridControl))
                Catch ex As Exception
                    Call WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
                    Return False
                End Try
            End Function
            ''' <summary>
            ''' Clears column filters, grouping and sorting, and makes every column visible,
            ''' including columns hidden at design time. Column order, widths and other layout
            ''' settings stay as they are.
            ''' </summary>
            Public Shared Function Reset(ByRef GridView As DevExpress.XtraGrid.Views.Grid.GridView) As Boolean
                Try
                    GridView.ClearColumnsFilter()
                    GridView.ClearGrouping()
                    GridView.ClearSorting()
                    For ColumnsCount As Integer = 0 To GridView.Columns.Count - 1
                        GridView.Columns(ColumnsCount).Visible = True
                    Next
                    Return True

                Catch ex As Exception
                    Call WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
                    Return False
                End Try
            End Function
            ''' <summary>
            ''' Same steps as the GridView reset, except that grouping is not cleared.
            ''' </summary>
            Public Shared Function Reset(ByRef GridView As DevExpress.XtraGrid.Views.Card.CardView) As Boolean
                Try
                    GridView.ClearColumnsFilter()
                    GridView.ClearSorting()
                    For ColumnsCount As Integer = 0 To GridView.Columns.Count - 1
                        GridView.Columns(ColumnsCount).Visible = True
                    Next
                    Return True

                Catch ex As Exception
                    Call WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
                    Return False
                End Try
            End Function
            ''' <summary>
            ''' Same steps as the GridView reset, applied to banded views. Bands are not touched,
            ''' only columns are made visible again.
            ''' </summary>
            Public Shared Function Reset(ByRef GridView As DevExpress.XtraGrid.Views.BandedGrid.BandedGridView) As Boolean
                Try
                    GridView.ClearColumnsFilter()
                    GridView.ClearGrouping()
                    GridView.ClearSorting()
                    For ColumnsCount As Integer = 0 To GridView.Columns.Count - 1
                        GridView.Columns(ColumnsCount).Visible = True
                    Next
                    Return True

                Catch ex As Exception
                    Call WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
                    Return False
                End Try
            End Function
            ''' <summary>
            ''' Same steps again for advanced banded views, with bands likewise left as they are.
            ''' </summary>
            Public Shared Function Reset(ByRef GridView As DevExpress.XtraGrid.Views.BandedGrid.AdvBandedGridView) As Boolean
                Try
                    GridView.ClearColumnsFilter()
                    GridView.ClearGrouping()
                    GridView.ClearSorting()
                    For ColumnsCount As Integer = 0 To GridView.Columns.Count - 1
                        GridView.Columns(ColumnsCount).Visible = True
                    Next
                    Return True

                Catch ex As Exception
                    Call WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
                    Return False
                End Try
            End Function
        End Class
    End Class
    ''' <summary>
    ''' Prints a grid through a DevExpress PrintableComponentLink with a title header and a
    ''' page-number footer. When the component printer check reports printing unavailable, it falls
    ''' back to GridControl.Print. Only the two orientation methods are public.
    ''' </summary>
    Public Class Drucken
        ''' <summary>
        ''' Title for the header. Print sets it just before the document is built, and CreateHeader
        ''' reads it during CreateDocument; being Shared, it holds the last title printed.
        ''' </summary>
        Private Shared Property Subject As String
        ''' <summary>
        ''' Orientation passed from the public methods to Print.
        ''' </summary>
        Private Enum Format As Byte
            Querformat = 0
            Hochformat = 1
        End Enum
        ''' <summary>
        ''' Handler for the marginal header area. It draws the title in bold at 16 points on the far
        ''' side and the current date and time centred at 10 points, both in black, each in a 100 by
        ''' 20 rectangle with AutoWidth set.
        ''' </summary>
        Private Shared Sub CreateHeader(ByVal sender As Object, ByVal e As DevExpress.XtraPrinting.CreateAreaEventArgs)
            Try
                Dim PageInfoBrick As DevExpress.XtraPrinting.PageInfoBrick

                ' PageInfo.None makes the brick show the text passed in, here the Subject.
                PageInfoBrick = e.Graph.DrawPageInfo(DevExpress.XtraPrinting.PageInfo.None, Subject, Drawing.Color.Black, New RectangleF(0, 0, 100, 20), DevExpress.XtraPrinting.BorderSide.None)
                PageInfoBrick.Font = New Drawing.Font("Arial", 16, FontStyle.Bold)
                PageInfoBrick.LineAlignment = DevExpress.XtraPrinting.BrickAlignment.Far
                PageInfoBrick.Alignment = DevExpress.XtraPrinting.BrickAlignment.Far
                PageInfoBrick.AutoWidth = True

                PageInfoBrick = e.Graph.DrawPageInfo(DevExpress.XtraPrinting.PageInfo.DateTime, "", Drawing.Color.Black, New RectangleF(0, 0, 100, 20), DevExpress.XtraPrinting.BorderSide.None)
                PageInfoBrick.Font = New Drawing.Font("Arial", 10, FontStyle.Regular)
                PageInfoBrick.LineAlignment = DevExpress.XtraPrinting.BrickAlignment.Center
                PageInfoBrick.Alignment = DevExpress.XtraPrinting.BrickAlignment.Center
                PageInfoBrick.AutoWidth = True
            Catch ex As Exception
                Call WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
            End Try
        End Sub
        ''' <summary>
        ''' Handler for the marginal footer area: draws the current page number with the total page
        ''' count, centred at 10 points.
        ''' </summary>
        Private Shared Sub CreateFooter(ByVal sender As Object, ByVal e As DevExpress.XtraPrinting.CreateAreaEventArgs)
            Try
                Dim PageInfoBrick As DevExpress.XtraPrinting.PageInfoBrick

                PageInfoBrick = e.Graph.DrawPageInfo(DevExpress.XtraPrinting.PageInfo.NumberOfTotal, "", Drawing.Color.Black, New RectangleF(0, 0, 100, 20), DevExpress.XtraPrinting.BorderSide.None)
                PageInfoBrick.Font = New Drawing.Font("Arial", 10, FontStyle.Regular)
                PageInfoBrick.LineAlignment = DevExpress.XtraPrinting.BrickAlignment.Center
                PageInfoBrick.Alignment = DevExpress.XtraPrinting.BrickAlignment.Center
                PageInfoBrick.AutoWidth = True
            Catch ex As Exception
                Call WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
            End Try
        End Sub
        ''' <summary>
        ''' Sets Subject, attaches both handlers to a new link on a new PrintingSystem, applies
        ''' orientation and margins, builds the document and opens the preview. When
        ''' IsPrintingAvailable(False) returns False, GridControl.Print is used instead, without
        ''' title, margins or orientation. True means no exception was thrown, on either path.
        ''' </summary>
        Private Shared Function Print(ByRef GridControl As DevExpress.XtraGrid.GridControl, Überschrift As String, Ausrichtung As Format, RandOben As Integer, RandLinks As Integer, RandRechts As Integer, RandUnten As Integer) As Boolean
            Try
                If DevExpress.XtraPrinting.ComponentPrinterBase.IsPrintingAvailable(False) Then
                    Subject = Überschrift

                    Dim MyPrintableComponentLink As DevExpress.XtraPrinting.PrintableComponentLink

                    MyPrintableComponentLink = New DevExpress.XtraPrinting.PrintableComponentLink(New DevExpress.XtraPrinting.PrintingSystem())
                    ' The handlers must be attached before CreateDocument, because building the
                    ' document raises the area events that draw the header and footer.
                    AddHandler MyPrintableComponentLink.CreateMarginalHeaderArea, AddressOf CreateHeader
                    AddHandler MyPrintableComponentLink.CreateMarginalFooterArea, AddressOf CreateFooter

                    MyPrintableComponentLink.Component = GridControl
                    Select Case Ausrichtung
                        Case Format.Querformat
                            MyPrintableComponentLink.Landscape = True
                        Case Format.Hochformat
                            MyPrintableComponentLink.Landscape = False
                    End Select
                    ' Converts millimetres to the hundredths of an inch the margins use. For
                    ' example, 15 mm gives 15 / 25.4 * 100 = 59.06, which CInt rounds to 59; 25 mm
                    ' gives 98.43, so 98.
                    MyPrintableComponentLink.Margins.Top = CInt(RandOben / 25.4 * 100)
                    MyPrintableComponentLink.Margins.Left = CInt(RandLinks / 25.4 * 100)
                    MyPrintableComponentLink.Margins.Right = CInt(RandRechts / 25.4 * 100)
                    MyPrintableComponentLink.Margins.Bottom = CInt(RandUnten / 25.4 * 100)
                    MyPrintableComponentLink.CreateDocument()

                    ' Shows the document in the preview window; this path sends nothing straight
                    ' to a printer.
                    MyPrintableComponentLink.ShowPreview()
                Else
                    GridControl.Print()
                End If

                Return True
            Catch ex As Exception
                Call WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
                Return False
            End Try
        End Function
        ''' <param name="RandRechts">Angabe in Millimetern (Default: 15mm)</param>
        ''' <param name="RandLinks">Angabe in Millimetern (Default: 25mm)</param>
        ''' <param name="RandOben">Angabe in Millimetern (Default: 15mm)</param>
        ''' <param name="RandUnten">Angabe in Millimetern (Default: 15mm)</param>
        Public Shared Function Hochformat(ByRef GridControl As DevExpress.XtraGrid.GridControl, Überschrift As String, Optional RandOben As Integer = 15, Optional RandLinks As Integer = 25, Optional RandRechts As Integer = 15, Optional RandUnten As Integer = 15) As Boolean
            ' Prints in portrait. The millimetre defaults are converted in Print, so the 25 mm
            ' left margin becomes 98 hundredths of an inch.
            Try
                Return (Print(GridControl, Überschrift, Format.Hochformat, RandOben, RandLinks, RandRechts, RandUnten))
            Catch ex As Exception
                Call WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
                Return False
            End Try
        End Function
        ''' <param name="RandRechts">Angabe in Millimetern (Default: 15mm)</param>
        ''' <param name="RandLinks">Angabe in Millimetern (Default: 15mm)</param>
        ''' <param name="RandOben">Angabe in Millimetern (Default: 25mm)</param>
        ''' <param name="RandUnten">Angabe in Millimetern (Default: 15mm)</param>
        Public Shared Function Querformat(ByRef GridControl As DevExpress.XtraGrid.GridControl, Überschrift As String, Optional RandOben As Integer = 25, Optional RandLinks As Integer = 15, Optional RandRechts As Integer = 15, Optional RandUnten As Integer = 15) As Boolean
            ' Prints in landscape. Here the default puts the wider 25 mm margin at the top instead
            ' of the left.
            Try

                Return (Print(GridControl, Überschrift, Format.Querformat, RandOben, RandLinks, RandRechts, RandUnten))
            Catch ex As Exception
                Call WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
                Return False
            End Try
        End Function
    End Class
    ''' <summary>
    ''' Lookups on the grid's embedded navigator.
    ''' </summary>
    Public Class EmbeddedNavigator
        ''' <summary>
        ''' Returns the position of a custom button in the navigator's CustomButtons collection,
        ''' found by its tag text. Not found returns ReturnValueIfNotFound and an exception returns
        ''' ReturnValueIfError. Both default to -1, so pass different values to tell the two cases
        ''' apart.
        ''' </summary>
        Public Shared Function GetCustomButtonIndexByTag(ByRef GridControl As DevExpress.XtraGrid.GridControl, Tag As String, Optional ReturnValueIfNotFound As Integer = -1, Optional ReturnValueIfError As Integer = -1) As Integer
            Try
                Dim Custombuttons As DevExpress.XtraEditors.NavigatorCustomButtons

                Custombuttons = GridControl.EmbeddedNavigator.Buttons.CustomButtons
                For CustombuttonsCount As Integer = 0 To Custombuttons.Count - 1
                    ' The first button whose tag text equals Tag wins. A button without a tag
                    ' is skipped.
                    If Custombuttons(CustombuttonsCount).Tag IsNot Nothing AndAlso Custombuttons(CustombuttonsCount).Tag.ToString = Tag Then
                        Return (CustombuttonsCount)
                    End If
                Next
                Custombuttons = Nothing

                Return (ReturnValueIfNotFound)
            Catch ex As Exception
                Call WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
                Return (ReturnValueIfError)
            End Try
        End Function
    End Class
End Class
