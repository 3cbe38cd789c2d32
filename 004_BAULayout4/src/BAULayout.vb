Imports DevExpress.XtraGrid
Imports System.IO
Imports System.Text
Imports Universal4

''' <summary>
''' Static helpers keyed by user ID, program name, form name and grid name. Layout rows are read
''' from GridLayouts; the last-used pointer and display settings are in GridLayoutStatus. Each
''' operation has an overload that uses the IDbConnection passed in and one that calls the DBS*
''' methods without a connection.
''' </summary>
Public Class BAULayout

    ''' <summary>
    ''' Maskiert einen Textwert für die Verwendung in einem SQL-String.
    ''' </summary>
    Private Shared Function SqlText(ByVal Value As String) As String
        ' Nothing becomes an empty string, so a missing value still produces a literal and
        ' compares against ''.
        If Value Is Nothing Then Return String.Empty
        ' Doubling single quotes keeps the value inside the surrounding '...' literal: a'b becomes
        ' a''b.
        Return Value.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Das Grid wird mit einem zuvor festgelegten bzw. gespeicherten Layout gefüllt.
    ''' </summary>
    ''' <param name="SQL_String">Ein gültiger SQL-String</param>
    ''' <param name="GridControl">Das Grid, das das Layout erhalten soll.</param>
    ''' <returns>Wahr oder Falsch</returns>
    Private Shared Function LoadLayoutIntoGrid(ByVal SQL_String As String, ByRef GridControl As GridControl, Optional ByVal DeleteLoadedLayouts As Boolean = False) As Boolean
        Try
            Dim dt As DataTable = Nothing
            If Database.DBSRead(dt, SQL_String) Then
                If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
                    For ir As Integer = 0 To dt.Rows.Count - 1
                        For il As Integer = 0 To GridControl.Views.Count - 1
                            ' Rows are matched to views by name. Rows whose GridViewName matches
                            ' no view are ignored. If several rows match one view, each is applied
                            ' in turn and the last one wins.
                            If Database.NINS(dt.Rows(ir)("GridViewName"), "", "") = GridControl.Views(il).Name Then
                                ' The stored layout is text of decimal byte values joined by "|".
                                ' Element 0, the text before the first separator, is skipped. So
                                ' "|1|2|3" splits into "", "1", "2", "3" and yields the three
                                ' bytes 1, 2, 3. An empty value splits into one element and writes
                                ' no bytes.
                                Dim layoutstream() As String = Database.NINS(dt.Rows(ir)("Layout"), "", "").Split("|")
                                Dim ms As New MemoryStream
                                ms.Seek(0, SeekOrigin.Begin)

                                For ib As Integer = 1 To layoutstream.Length - 1
                                    ' CByte throws for text that is not a number from 0 to 255.
                                    ' The exception ends the whole load with False, but views
                                    ' already restored from earlier rows keep their new layout.
                                    ms.WriteByte(CByte(layoutstream(ib)))
                                Next

                                ' Writing leaves the position at the end of the data. Without
                                ' rewinding, RestoreLayoutFromStream would start reading at the
                                ' end.
                                ms.Seek(0, SeekOrigin.Begin)

                                GridControl.Views(il).RestoreLayoutFromStream(ms, DevExpress.Utils.OptionsLayoutBase.FullLayout)
                            End If
                        Next
                    Next
                    ' True means the query returned at least one row, not that any view was
                    ' restored.
                    Return True
                Else
                    Return False
                End If
            Else
                Return False
            End If
        Catch ex As Exception
            FileIO.WriteErrorLog(ex)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Das Grid wird mit einem zuvor festgelegten bzw. gespeicherten Layout gefüllt.
    ''' </summary>
    ''' <param name="dbc">Aktive Datenbankverbindung.</param>
    ''' <param name="SQL_String">Ein gültiger SQL-String</param>
    ''' <param name="GridControl">Das Grid, das das Layout erhalten soll.</param>
    ''' <returns>Wahr oder Falsch</returns>
    Private Shared Function LoadLayoutIntoGrid(ByRef dbc As IDbConnection, ByVal SQL_String As String, ByRef GridControl As DevExpress.XtraGrid.GridControl, Optional ByVal DeleteLoadedLayouts As Boolean = False) As Boolean

        Try
            Dim dt As DataTable = Nothing
            If Database.DBRead(dbc, dt, SQL_String) Then
                If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
                    For ir As Integer = 0 To dt.Rows.Count - 1
                        For il As Integer = 0 To GridControl.Views.Count - 1
                            If Database.NINS(dt.Rows(ir)("GridViewName"), "", "") = GridControl.Views(il).Name Then
                                ' Same byte format as above: element 0 is skipped and every later
                                ' element must be a number from 0 to 255, e.g. "|1|2" gives the
                                ' bytes 1 and 2.
                                Dim layoutstream() As String = Database.NINS(dt.Rows(ir)("Layout"), "", "").Split("|")
                                Dim ms As New MemoryStream
                                ms.Seek(0, SeekOrigin.Begin)

                                For ib As Integer = 1 To layoutstream.Length - 1
                                    ms.WriteByte(CByte(layoutstream(ib)))
                                Next

                                ' Rewind so the restore reads from the first written byte.
                                ms.Seek(0, SeekOrigin.Begin)

                                GridControl.Views(il).RestoreLayoutFromStream(ms, DevExpress.Utils.OptionsLayoutBase.FullLayout)
                            End If
                        Next
                    Next
                    ' True only reports that rows were read, even when no GridViewName matched a
                    ' view.
                    Return True
                Else
                    Return False
                End If
            Else
                Return False
            End If
        Catch ex As Exception
            FileIO.WriteErrorLog(ex)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Das Grid wird mit einem zuvor festgelegten bzw. gespeicherten Layout gefüllt.
    ''' </summary>
    ''' <param name="GridControl">Das Grid, das das Layout erhalten soll.</param>
    ''' <param name="UserID">Die eindeutige ID des Users.</param>
    ''' <param name="ProgrammName">Der Name des Programms.</param>
    ''' <param name="FormularName">Der Name des Formulars.</param>
    ''' <returns>Wahr oder Falsch</returns>
    Public Shared Function LoadLayoutFromDB(ByRef GridControl As GridControl, ByVal UserID As Integer, ByVal ProgrammName As String, ByVal FormularName As String, Optional ByVal LayoutName As String = "") As Boolean
        ' The grid's Name is part of the key, so a renamed control no longer finds layouts stored
        ' under its old name; the same holds for view names.
        Try

            Dim layerbuilder As New StringBuilder

            layerbuilder.Append("SELECT ")
            layerbuilder.Append("[GridViewName], [Layout] ")
            layerbuilder.Append("FROM ")
            layerbuilder.Append("[GridLayouts] ")
            layerbuilder.Append("WHERE ")
            layerbuilder.Append("[UserID] = ")
            layerbuilder.Append(UserID)
            layerbuilder.Append(" AND ")
            layerbuilder.Append("[ProgrammName] = '")
            layerbuilder.Append(SqlText(ProgrammName))
            layerbuilder.Append("' AND ")
            layerbuilder.Append("[FormularName] = '")
            layerbuilder.Append(SqlText(FormularName))
            layerbuilder.Append("' AND ")
            layerbuilder.Append("[GridControlName] = '")
            layerbuilder.Append(SqlText(GridControl.Name))
            layerbuilder.Append("' AND ")
            ' A Nothing LayoutName throws on .Length; the exception is logged and False returned.
            ' An empty name selects the row stored under the reserved name 'LastUsedView'.
            If LayoutName.Length > 0 Then
                layerbuilder.Append("[LayoutName] = '" & SqlText(LayoutName) & "'")
            Else
                layerbuilder.Append("[LayoutName] = 'LastUsedView'")
            End If

            Return LoadLayoutIntoGrid(layerbuilder.ToString, GridControl, True)

        Catch ex As Exception
            FileIO.WriteErrorLog(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Das Grid wird mit einem zuvor festgelegten bzw. gespeicherten Layout gefüllt.
    ''' </summary>
    ''' <param name="dbc">Aktive Datenbankverbindung.</param>
    ''' <param name="GridControl">Das Grid, das das Layout erhalten soll.</param>
    ''' <param name="UserID">Die eindeutige ID des Users.</param>
    ''' <param name="ProgrammName">Der Name des Programms.</param>
    ''' <param name="FormularName">Der Name des Formulars.</param>
    ''' <returns>Wahr oder Falsch</returns>
    Public Shared Function LoadLayoutFromDB(ByRef dbc As IDbConnection, ByRef GridControl As GridControl, ByVal UserID As Integer, ByVal ProgrammName As String, ByVal FormularName As String, Optional ByVal LayoutName As String = "") As Boolean
        ' Same key as the overload without a connection: user, program, form, grid Name and layout
        ' name, with 'LastUsedView' when LayoutName is empty.
        Try

            Dim layerbuilder As New StringBuilder

            layerbuilder.Append("SELECT ")
            layerbuilder.Append("[GridViewName], [Layout] ")
            layerbuilder.Append("FROM ")
            layerbuilder.Append("[GridLayouts] ")
            layerbuilder.Append("WHERE ")
            layerbuilder.Append("[UserID] = ")
            layerbuilder.Append(UserID)
            layerbuilder.Append(" AND ")
            layerbuilder.Append("[ProgrammName] = '")
            layerbuilder.Append(SqlText(ProgrammName))
            layerbuilder.Append("' AND ")
            layerbuilder.Append("[FormularName] = '")
            layerbuilder.Append(SqlText(FormularName))
            layerbuilder.Append("' AND ")
            layerbuilder.Append("[GridControlName] = '")
            layerbuilder.Append(SqlText(GridControl.Name))
            layerbuilder.Append("' AND ")
            ' LayoutName must not be Nothing; .Length would throw and the method returns False.
            If LayoutName.Length > 0 Then
                layerbuilder.Append("[LayoutName] = '" & SqlText(LayoutName) & "'")
            Else
                layerbuilder.Append("[LayoutName] = 'LastUsedView'")
            End If

            Return LoadLayoutIntoGrid(dbc, layerbuilder.ToString, GridControl, True)

        Catch ex As Exception
            FileIO.WriteErrorLog(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Speichert das Layout aller Views des Grids unter dem angegebenen Namen in der DB.
    ''' </summary>
    ''' <param name="UserID">Die eindeutige ID des Users.</param>
    ''' <param name="ProgrammName">Der Name des Programms.</param>
    ''' <param name="FormularName">Der Name des Formulars.</param>
    ''' <param name="GridControl">Das Grid, dessen Layout gespeichert wird.</param>
    ''' <param name="LayoutName">Der Name des Layouts.</param>
    ''' <param name="Overwrite">True: ein vorhandenes Layout gleichen Namens wird ersetzt - False: es bleibt erhalten</param>
    Public Shared Sub SaveLayoutInDB(ByVal UserID As Integer, ByVal ProgrammName As String, ByVal FormularName As String, ByRef GridControl As GridControl, ByVal LayoutName As String, ByVal Overwrite As Boolean)
        ' One row per view, keyed like LoadLayoutFromDB reads it; the layout is stored as the
        ' "|b1|b2|…" text that LoadLayoutIntoGrid decodes.
        Try
            If LoadLayoutListFromDB(GridControl, UserID, ProgrammName, FormularName).Contains(LayoutName) Then
                If Not Overwrite Then Exit Sub
                DeleteLayoutFromDB(UserID, ProgrammName, FormularName, GridControl.Name, LayoutName)
            End If

            For iv As Integer = 0 To GridControl.Views.Count - 1
                Dim ms As New MemoryStream
                GridControl.Views(iv).SaveLayoutToStream(ms, DevExpress.Utils.OptionsLayoutBase.FullLayout)
                Dim layoutstream As New StringBuilder
                For Each b As Byte In ms.ToArray
                    layoutstream.Append("|")
                    layoutstream.Append(b)
                Next

                ' LayoutID is no identity column: the next free number is taken.
                Dim dbt As New DataTable
                Dim layoutid As Integer = 1
                If Database.DBSRead(dbt, "SELECT MAX([LayoutID]) AS [MaxID] FROM [GridLayouts]") AndAlso dbt IsNot Nothing AndAlso dbt.Rows.Count > 0 Then
                    layoutid = Database.NINI(dbt.Rows(0)("MaxID"), 0, 0) + 1
                End If

                Dim cmdparams As New ArrayList
                Database.DBSParameterAdd(cmdparams, layoutid, "[LayoutID]", OleDb.OleDbType.Integer)
                Database.DBSParameterAdd(cmdparams, UserID, "[UserID]", OleDb.OleDbType.Integer)
                Database.DBSParameterAdd(cmdparams, ProgrammName, "[ProgrammName]", OleDb.OleDbType.VarChar, 255)
                Database.DBSParameterAdd(cmdparams, FormularName, "[FormularName]", OleDb.OleDbType.VarChar, 255)
                Database.DBSParameterAdd(cmdparams, GridControl.Name, "[GridControlName]", OleDb.OleDbType.VarChar, 255)
                Database.DBSParameterAdd(cmdparams, GridControl.Views(iv).Name, "[GridViewName]", OleDb.OleDbType.VarChar, 255)
                Database.DBSParameterAdd(cmdparams, LayoutName, "[LayoutName]", OleDb.OleDbType.VarChar, 255)
                Database.DBSParameterAdd(cmdparams, layoutstream.ToString, "[Layout]", OleDb.OleDbType.LongVarChar)
                Database.DBSInsert("[GridLayouts]", cmdparams)
            Next

        Catch ex As Exception
            FileIO.WriteErrorLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Löscht ein Layout aus der DB.
    ''' </summary>
    ''' <param name="UserID">Die eindeutige ID des Users.</param>
    ''' <param name="ProgrammName">Der Name des Programms.</param>
    ''' <param name="FormularName">Der Name des Formulars.</param>
    ''' <param name="GridControlName">Der Name des Grids.</param>
    ''' <param name="LayoutName">Der Name des Layouts.</param>
    ''' <returns>Wahr oder Falsch</returns>
    Public Shared Function DeleteLayoutFromDB(ByVal UserID As Integer, ByVal ProgrammName As String, ByVal FormularName As String, ByVal GridControlName As String, ByVal LayoutName As String) As Boolean
        ' Removes the rows of every view stored under this layout name for the grid, since
        ' GridViewName is not part of the condition.
        Try

            Dim layerbuilder As New StringBuilder

            layerbuilder.Append("DELETE FROM ")
            layerbuilder.Append("[GridLayouts] ")
            layerbuilder.Append("WHERE ")
            layerbuilder.Append("[UserID] = ")
            layerbuilder.Append(UserID)
            layerbuilder.Append(" AND ")
            layerbuilder.Append("[ProgrammName] = '")
            layerbuilder.Append(SqlText(ProgrammName))
            layerbuilder.Append("' AND ")
            layerbuilder.Append("[FormularName] = '")
            layerbuilder.Append(SqlText(FormularName))
            layerbuilder.Append("' AND ")
            layerbuilder.Append("[GridControlName] = '")
            layerbuilder.Append(SqlText(GridControlName))
            layerbuilder.Append("' AND ")
            layerbuilder.Append("[LayoutName] = '")
            layerbuilder.Append(SqlText(LayoutName))
            layerbuilder.Append("'")

            ' The result of DBSExecute is not inspected. True only means no exception reached this
            ' method, also when no row matched.
            Database.DBSExecute(layerbuilder.ToString, Nothing, False, True)

            Return True

        Catch ex As Exception
            FileIO.WriteErrorLog(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Löscht ein Layout aus der DB.
    ''' </summary>
    ''' <param name="dbc">Aktive Datenbankverbindung.</param>
    ''' <param name="UserID">Die eindeutige ID des Users.</param>
    ''' <param name="ProgrammName">Der Name des Programms.</param>
    ''' <param name="FormularName">Der Name des Formulars.</param>
    ''' <param name="GridControlName">Der Name des Grids.</param>
    ''' <param name="LayoutName">Der Name des Layouts.</param>
    ''' <returns>Wahr oder Falsch</returns>
    Public Shared Function DeleteLayoutFromDB(ByRef dbc As IDbConnection, ByVal UserID As Integer, ByVal ProgrammName As String, ByVal FormularName As String, ByVal GridControlName As String, ByVal LayoutName As String) As Boolean
        Try

            Dim layerbuilder As New StringBuilder

            layerbuilder.Append("DELETE FROM ")
            layerbuilder.Append("[GridLayouts] ")
            layerbuilder.Append("WHERE ")
            layerbuilder.Append("[UserID] = ")
            layerbuilder.Append(UserID)
            layerbuilder.Append(" AND ")
            layerbuilder.Append("[ProgrammName] = '")
            layerbuilder.Append(SqlText(ProgrammName))
            layerbuilder.Append("' AND ")
            layerbuilder.Append("[FormularName] = '")
            layerbuilder.Append(SqlText(FormularName))
            layerbuilder.Append("' AND ")
            layerbuilder.Append("[GridControlName] = '")
            layerbuilder.Append(SqlText(GridControlName))
            layerbuilder.Append("' AND ")
            layerbuilder.Append("[LayoutName] = '")
            layerbuilder.Append(SqlText(LayoutName))
            layerbuilder.Append("'")

            ' As above, True does not tell whether a row was deleted.
            Database.DBExecute(dbc, layerbuilder.ToString, Nothing, False, True)

            Return True

        Catch ex As Exception
            FileIO.WriteErrorLog(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Gibt eine Liste aller gespeicherten Layouts zurück.
    ''' </summary>
    ''' <param name="UserID">Die eindeutige ID des Users.</param>
    ''' <param name="ProgrammName">Der Name des Programms.</param>
    ''' <param name="FormularName">Der Name des Formulars.</param>
    ''' <returns>Eine List(Of String)</returns>
    Public Shared Function LoadLayoutListFromDB(ByRef GridControl As GridControl, ByVal UserID As Integer, ByVal ProgrammName As String, ByVal FormularName As String) As List(Of String)

        ' Created before the Try so every path, including an exception, returns a list and never
        ' Nothing.
        Dim layoutlist As New List(Of String)
        Try

            Dim dbt As New DataTable

            Dim sqlstring As New StringBuilder
            sqlstring.Append("SELECT ")
            sqlstring.Append("[LayoutName] ")
            sqlstring.Append("FROM ")
            sqlstring.Append("[GridLayouts] ")
            sqlstring.Append("WHERE ")
            sqlstring.Append("[UserID] = ")
            sqlstring.Append(UserID)
            sqlstring.Append(" AND ")
            sqlstring.Append("[ProgrammName] = '")
            sqlstring.Append(SqlText(ProgrammName))
            sqlstring.Append("' AND ")
            sqlstring.Append("[FormularName] = '")
            sqlstring.Append(SqlText(FormularName))
            sqlstring.Append("' AND ")
            sqlstring.Append("[GridControlName] = '")
            sqlstring.Append(SqlText(GridControl.Name))
            sqlstring.Append("' ")
            ' Sorted by LayoutID. There is no filter on GridViewName or LayoutName, so the
            ' 'LastUsedView' row is listed too, and a layout stored for two views appears twice.
            sqlstring.Append("ORDER BY LayoutID ")

            If Database.DBSRead(dbt, sqlstring.ToString) AndAlso dbt IsNot Nothing Then
                For Each row As DataRow In dbt.Rows
                    ' A DBNull LayoutName cannot be converted to String. The exception returns the
                    ' names collected before that row.
                    layoutlist.Add(row("LayoutName"))
                Next
            End If

            Return layoutlist

        Catch ex As Exception
            FileIO.WriteErrorLog(ex)
            Return layoutlist
        End Try
    End Function

    ''' <summary>
    ''' Gibt eine Liste aller gespeicherten Layouts zurück.
    ''' </summary>
    ''' <param name="dbc">Aktive Datenbankverbindung.</param>
    ''' <param name="UserID">Die eindeutige ID des Users.</param>
    ''' <param name="ProgrammName">Der Name des Programms.</param>
    ''' <param name="FormularName">Der Name des Formulars.</param>
    ''' <returns>Eine List(Of String)</returns>
    Public Shared Function LoadLayoutListFromDB(ByRef dbc As IDbConnection, ByRef GridControl As GridControl, ByVal UserID As Integer, ByVal ProgrammName As String, ByVal FormularName As String) As List(Of String)

        ' Returned on every path, so callers get an empty list rather than Nothing on failure.
        Dim layoutlist As New List(Of String)
        Try

            Dim dbt As New DataTable

            Dim sqlstring As New StringBuilder
            sqlstring.Append("SELECT ")
            sqlstring.Append("[LayoutName] ")
            sqlstring.Append("FROM ")
            sqlstring.Append("[GridLayouts] ")
            sqlstring.Append("WHERE ")
            sqlstring.Append("[UserID] = ")
            sqlstring.Append(UserID)
            sqlstring.Append(" AND ")
            sqlstring.Append("[ProgrammName] = '")
            sqlstring.Append(SqlText(ProgrammName))
            sqlstring.Append("' AND ")
            sqlstring.Append("[FormularName] = '")
            sqlstring.Append(SqlText(FormularName))
            sqlstring.Append("' AND ")
            sqlstring.Append("[GridControlName] = '")
            sqlstring.Append(SqlText(GridControl.Name))
            sqlstring.Append("' ")
            ' Same ordering and same lack of filtering as the overload above: duplicates per view
            ' and 'LastUsedView' are included.
            sqlstring.Append("ORDER BY LayoutID ")

            If Database.DBRead(dbc, dbt, sqlstring.ToString) AndAlso dbt IsNot Nothing Then
                For Each row As DataRow In dbt.Rows
                    ' A DBNull value here ends the loop through the Catch with the names gathered
                    ' so far.
                    layoutlist.Add(row("LayoutName"))
                Next
            End If

            Return layoutlist

        Catch ex As Exception
            FileIO.WriteErrorLog(ex)
            Return layoutlist
        End Try
    End Function

    ''' <summary>
    ''' Liefert die zuletzt gespeicherte LayoutID
    ''' </summary>
    ''' <param name="UserID">Die eindeutige ID des Users.</param>
    ''' <param name="ProgrammName">Der Name des Programms.</param>
    ''' <param name="FormularName">Der Name des Formulars.</param>
    ''' <param name="GridControlName">Der Name des Grids.</param>
    ''' <returns>Die zuletzt verwendete LayoutID. Anderenfalls -1</returns>
    Public Shared Function GetLastLayoutID(ByVal UserID As Integer, ByVal ProgrammName As String, ByVal FormularName As String, ByVal GridControlName As String) As Integer

        ' -1 is returned when the read fails, no status row exists, or an exception occurs.
        Dim layoutid As Integer = -1

        Try

            Dim sqlstring As String = String.Empty
            Dim dbt As New DataTable

            sqlstring = "SELECT LastUsedLayoutID FROM GridLayoutStatus "
            sqlstring = sqlstring & "WHERE [UserID] = " & UserID & " "
            sqlstring = sqlstring & "AND [ProgrammName] = '" & SqlText(ProgrammName) & "' "
            sqlstring = sqlstring & "AND [FormularName] = '" & SqlText(FormularName) & "' "
            ' Every GridLayoutStatus statement in this class uses the column name
            ' [GridContolName], while GridLayouts queries use [GridControlName]. Each query keeps
            ' its own table's spelling.
            sqlstring = sqlstring & "AND [GridContolName] = '" & SqlText(GridControlName) & "' "

            If Database.DBSRead(dbt, sqlstring) AndAlso dbt IsNot Nothing Then
                If dbt.Rows.Count > 0 Then
                    ' Only the first row is used. A DBNull value throws in CInt, and the Catch
                    ' returns -1.
                    layoutid = CInt(dbt.Rows(0)("LastUsedLayoutID"))
                End If
            End If

            Return layoutid

        Catch ex As Exception
            FileIO.WriteErrorLog(ex)
            Return layoutid
        End Try
    End Function

    ''' <summary>
    ''' Liefert die zuletzt gespeicherte LayoutID
    ''' </summary>
    ''' <param name="dbc">Aktive Datenbankverbindung.</param>
    ''' <param name="UserID">Die eindeutige ID des Users.</param>
    ''' <param name="ProgrammName">Der Name des Programms.</param>
    ''' <param name="FormularName">Der Name des Formulars.</param>
    ''' <param name="GridControlName">Der Name des Grids.</param>
    ''' <returns>Die zuletzt verwendete LayoutID. Anderenfalls -1</returns>
    Public Shared Function GetLastLayoutID(ByRef dbc As IDbConnection, ByVal UserID As Integer, ByVal ProgrammName As String, ByVal FormularName As String, ByVal GridControlName As String) As Integer

        ' Same -1 result for a failed read, a missing row or an exception.
        Dim layoutid As Integer = -1

        Try

            Dim sqlstring As String = String.Empty
            Dim dbt As New DataTable

            sqlstring = "SELECT LastUsedLayoutID FROM GridLayoutStatus "
            sqlstring = sqlstring & "WHERE [UserID] = " & UserID & " "
            sqlstring = sqlstring & "AND [ProgrammName] = '" & SqlText(ProgrammName) & "' "
            sqlstring = sqlstring & "AND [FormularName] = '" & SqlText(FormularName) & "' "
            sqlstring = sqlstring & "AND [GridContolName] = '" & SqlText(GridControlName) & "' "

            If Database.DBRead(dbc, dbt, sqlstring) AndAlso dbt IsNot Nothing Then
                If dbt.Rows.Count > 0 Then
                    ' First row only; DBNull leads to -1 through the Catch.
                    layoutid = CInt(dbt.Rows(0)("LastUsedLayoutID"))
                End If
            End If

            Return layoutid

        Catch ex As Exception
            FileIO.WriteErrorLog(ex)
            Return layoutid
        End Try
    End Function

    ''' <summary>
    ''' Liefert den Namen des Layouts vom zuletzt geladenen Layout.
    ''' </summary>
    ''' <param name="UserID">Die eindeutige ID des Users.</param>
    ''' <param name="ProgrammName">Der Name des Programms.</param>
    ''' <param name="FormularName">Der Name des Formulars.</param>
    ''' <param name="GridControlName">Der Name des Grids.</param>
    ''' <returns>Ein String.</returns>
    Public Shared Function GetLastLayoutName(ByVal UserID As Integer, ByVal ProgrammName As String, ByVal FormularName As String, ByVal GridControlName As String) As String

        Try

            Dim layoutname As String = String.Empty
            Dim sqlstring As String = String.Empty
            Dim dbt As New DataTable

            sqlstring = "SELECT LayoutName FROM GridLayouts "
            ' When no status row exists, the ID is -1 and that value is placed into the query
            ' unchanged.
            sqlstring = sqlstring & "WHERE LayoutID = " & GetLastLayoutID(UserID, ProgrammName, FormularName, GridControlName)

            If Database.DBSRead(dbt, sqlstring) AndAlso dbt IsNot Nothing Then
                If dbt.Rows.Count > 0 Then
                    layoutname = dbt.Rows(0)("LayoutName")
                End If
            End If

            ' Empty string when no row matches; the Catch also returns an empty string.
            Return layoutname

        Catch ex As Exception
            FileIO.WriteErrorLog(ex)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Liefert den Namen des Layouts vom zuletzt geladenen Layout.
    ''' </summary>
    ''' <param name="dbc">Aktive Datenbankverbindung.</param>
    ''' <param name="UserID">Die eindeutige ID des Users.</param>
    ''' <param name="ProgrammName">Der Name des Programms.</param>
    ''' <param name="FormularName">Der Name des Formulars.</param>
    ''' <param name="GridControlName">Der Name des Grids.</param>
    ''' <returns>Ein String.</returns>
    Public Shared Function GetLastLayoutName(ByRef dbc As IDbConnection, ByVal UserID As Integer, ByVal ProgrammName As String, ByVal FormularName As String, ByVal GridControlName As String) As String

        Try

            Dim layoutname As String = String.Empty
            Dim sqlstring As String = String.Empty
            Dim dbt As New DataTable

            sqlstring = "SELECT LayoutName FROM GridLayouts "
            sqlstring = sqlstring & "WHERE LayoutID = " & GetLastLayoutID(dbc, UserID, ProgrammName, FormularName, GridControlName)

            If Database.DBRead(dbc, dbt, sqlstring) AndAlso dbt IsNot Nothing Then
                If dbt.Rows.Count > 0 Then
                    layoutname = dbt.Rows(0)("LayoutName")
                End If
            End If

            ' Empty string when the ID finds no row or an error occurs.
            Return layoutname

        Catch ex As Exception
            FileIO.WriteErrorLog(ex)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Setzt die zuletzt verwendete LayoutID.
    ''' </summary>
    ''' <param name="UserID">Die eindeutige ID des Users.</param>
    ''' <param name="ProgrammName">Der Name des Programms.</param>
    ''' <param name="FormularName">Der Name des Formulars.</param>
    ''' <param name="GridControl">Das Grid.</param>
    ''' <param name="LayoutName">Der Name des Layouts</param>
    Public Shared Sub SetLastLayoutID(ByVal UserID As Integer, ByVal ProgrammName As String, ByVal FormularName As String, ByVal GridControl As GridControl, ByVal LayoutName As String)

        ' Records which stored layout was last used. It looks up that layout's LayoutID, then
        ' updates the grid's status row or inserts one.
        Try

            Dim sqlstring As String = String.Empty
            Dim newlayoutid As String = String.Empty
            Dim dbt As New DataTable

            sqlstring = "SELECT LayoutID FROM GridLayouts WHERE [UserID] = " & UserID & " "
            sqlstring = sqlstring & "AND [ProgrammName] = '" & SqlText(ProgrammName) & "' "
            sqlstring = sqlstring & "AND [FormularName] = '" & SqlText(FormularName) & "' "
            sqlstring = sqlstring & "AND [GridControlName] = '" & SqlText(GridControl.Name) & "' "
            ' The ID is taken from the row of the first view only. A grid without views throws
            ' here, and nothing is written.
            sqlstring = sqlstring & "AND [GridViewName] = '" & SqlText(GridControl.Views(0).Name) & "' "
            sqlstring = sqlstring & "AND [LayoutName] = '" & SqlText(LayoutName) & "'"

            If Database.DBSRead(dbt, sqlstring) AndAlso dbt IsNot Nothing Then
                If dbt.Rows.Count > 0 Then
                    ' If several rows match, the first one returned is used.
                    newlayoutid = dbt.Rows(0)("LayoutID")
                End If
            End If

            dbt = New DataTable

            sqlstring = "SELECT COUNT(UserID) AS Anzahl FROM GridLayoutStatus "
            sqlstring = sqlstring & "WHERE [UserID] = " & UserID & " "
            sqlstring = sqlstring & "AND [ProgrammName] = '" & SqlText(ProgrammName) & "' "
            sqlstring = sqlstring & "AND [FormularName] = '" & SqlText(FormularName) & "' "
            sqlstring = sqlstring & "AND [GridContolName] = '" & SqlText(GridControl.Name) & "' "

            If Database.DBSRead(dbt, sqlstring) AndAlso dbt IsNot Nothing Then
                If dbt.Rows.Count > 0 Then
                    ' An existing status row is updated; otherwise one is inserted. After this,
                    ' SetLastLayoutSettings, which only updates, finds a row.
                    If dbt.Rows(0)("Anzahl") > 0 Then
                        sqlstring = "UPDATE GridLayoutStatus SET LastUsedLayoutID = " & newlayoutid & " "
                        sqlstring = sqlstring & "WHERE [UserID] = " & UserID & " "
                        sqlstring = sqlstring & "AND [ProgrammName] = '" & SqlText(ProgrammName) & "' "
                        sqlstring = sqlstring & "AND [FormularName] = '" & SqlText(FormularName) & "' "
                        sqlstring = sqlstring & "AND [GridContolName] = '" & SqlText(GridControl.Name) & "' "
                        Database.DBSExecute(sqlstring, Nothing, False, True)
                    Else
                        Dim cmdparams As New ArrayList
                        cmdparams.Clear()

                        Database.DBSParameterAdd(cmdparams, UserID, "[UserID]", OleDb.OleDbType.Integer)
                        Database.DBSParameterAdd(cmdparams, ProgrammName, "[ProgrammName]", OleDb.OleDbType.VarChar, 255)
                        Database.DBSParameterAdd(cmdparams, FormularName, "[FormularName]", OleDb.OleDbType.VarChar, 255)
                        Database.DBSParameterAdd(cmdparams, GridControl.Name, "[GridContolName]", OleDb.OleDbType.VarChar, 255)
                        Database.DBSParameterAdd(cmdparams, newlayoutid, "[LastUsedLayoutID]", OleDb.OleDbType.Integer)

                        Database.DBSInsert("[GridLayoutStatus]", cmdparams)
                        cmdparams = Nothing
                    End If
                End If
            End If

        Catch ex As Exception
            FileIO.WriteErrorLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Setzt die zuletzt verwendete LayoutID.
    ''' </summary>
    ''' <param name="dbc">Aktive Datenbankverbindung.</param>
    ''' <param name="UserID">Die eindeutige ID des Users.</param>
    ''' <param name="ProgrammName">Der Name des Programms.</param>
    ''' <param name="FormularName">Der Name des Formulars.</param>
    ''' <param name="GridControl">Das Grid.</param>
    ''' <param name="LayoutName">Der Name des Layouts</param>
    Public Shared Sub SetLastLayoutID(ByRef dbc As IDbConnection, ByVal UserID As Integer, ByVal ProgrammName As String, ByVal FormularName As String, ByVal GridControl As GridControl, ByVal LayoutName As String)

        ' Same two steps as the overload above, run on the connection passed in: find the
        ' LayoutID, then update or insert the status row.
        Try

            Dim sqlstring As String = String.Empty
            Dim newlayoutid As String = String.Empty
            Dim dbt As New DataTable

            sqlstring = "SELECT LayoutID FROM GridLayouts WHERE [UserID] = " & UserID & " "
            sqlstring = sqlstring & "AND [ProgrammName] = '" & SqlText(ProgrammName) & "' "
            sqlstring = sqlstring & "AND [FormularName] = '" & SqlText(FormularName) & "' "
            sqlstring = sqlstring & "AND [GridControlName] = '" & SqlText(GridControl.Name) & "' "
            ' Only Views(0) is used to find the LayoutID; a grid with no views throws and nothing
            ' is stored.
            sqlstring = sqlstring & "AND [GridViewName] = '" & SqlText(GridControl.Views(0).Name) & "' "
            sqlstring = sqlstring & "AND [LayoutName] = '" & SqlText(LayoutName) & "'"

            If Database.DBRead(dbc, dbt, sqlstring) AndAlso dbt IsNot Nothing Then
                If dbt.Rows.Count > 0 Then
                    newlayoutid = dbt.Rows(0)("LayoutID")
                End If
            End If

            dbt = New DataTable

            sqlstring = "SELECT COUNT(UserID) AS Anzahl FROM GridLayoutStatus "
            sqlstring = sqlstring & "WHERE [UserID] = " & UserID & " "
            sqlstring = sqlstring & "AND [ProgrammName] = '" & SqlText(ProgrammName) & "' "
            sqlstring = sqlstring & "AND [FormularName] = '" & SqlText(FormularName) & "' "
            sqlstring = sqlstring & "AND [GridContolName] = '" & SqlText(GridControl.Name) & "' "

            If Database.DBRead(dbc, dbt, sqlstring) AndAlso dbt IsNot Nothing Then
                If dbt.Rows.Count > 0 Then
                    ' Existing row updated, else inserted, so later settings updates have a row to
                    ' change.
                    If dbt.Rows(0)("Anzahl") > 0 Then
                        sqlstring = "UPDATE GridLayoutStatus SET LastUsedLayoutID = " & newlayoutid & " "
                        sqlstring = sqlstring & "WHERE [UserID] = " & UserID & " "
                        sqlstring = sqlstring & "AND [ProgrammName] = '" & SqlText(ProgrammName) & "' "
                        sqlstring = sqlstring & "AND [FormularName] = '" & SqlText(FormularName) & "' "
                        sqlstring = sqlstring & "AND [GridContolName] = '" & SqlText(GridControl.Name) & "' "
                        Database.DBExecute(dbc, sqlstring, Nothing, False, True, Database.EnumConnectionType.pc)
                    Else
                        Dim cmdparams As New ArrayList
                        cmdparams.Clear()

                        Database.DBParameterAdd(dbc, cmdparams, UserID, "[UserID]", OleDb.OleDbType.Integer)
                        Database.DBParameterAdd(dbc, cmdparams, ProgrammName, "[ProgrammName]", OleDb.OleDbType.VarChar, 255)
                        Database.DBParameterAdd(dbc, cmdparams, FormularName, "[FormularName]", OleDb.OleDbType.VarChar, 255)
                        Database.DBParameterAdd(dbc, cmdparams, GridControl.Name, "[GridContolName]", OleDb.OleDbType.VarChar, 255)
                        Database.DBParameterAdd(dbc, cmdparams, newlayoutid, "[LastUsedLayoutID]", OleDb.OleDbType.Integer)

                        Database.DBInsert(dbc, "[GridLayoutStatus]", cmdparams)
                        cmdparams = Nothing
                    End If
                End If
            End If

        Catch ex As Exception
            FileIO.WriteErrorLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Setzt die Einstellungen für das zuletzt geladene Layout.
    ''' </summary>
    ''' <param name="UserID">Die eindeutige ID des Users.</param>
    ''' <param name="ProgrammName">Der Name des Programms.</param>
    ''' <param name="FormularName">Der Name des Formulars.</param>
    ''' <param name="GridControlName">Der Name des Grids.</param>
    ''' <param name="Status">Sichtbar/Unsichtbar</param>
    ''' <param name="Größe">Die Höhe/Breite des Grids.</param>
    ''' <param name="ZusätzlicheFilterAnzeigen">True: Zusätzliche Filter Anzeigen - False: Zusätzliche Filter Verstecken</param>
    ''' <param name="SpaltenbeschriftungAnzeigen">True: Zeige die Spaltenbeschriftung an - False: Verstecke die Spaltenbeschriftung</param>
    ''' <param name="GelöschteAdressenAnzeigen">True: Zeige gelöschte Adressen an - False: Verstecke gelöschte Adressen an</param>
    Public Shared Sub SetLastLayoutSettings(ByVal UserID As Integer, ByVal ProgrammName As String, ByVal FormularName As String, ByVal GridControlName As String,
                                            ByVal Status As Integer, ByVal Größe As Integer, ByVal ZusätzlicheFilterAnzeigen As Boolean, ByVal SpaltenbeschriftungAnzeigen As Boolean, ByVal GelöschteAdressenAnzeigen As Boolean)
        ' Only an UPDATE is issued, so nothing is stored when no status row exists for the key.
        ' SetLastLayoutID creates that row and has to run first.
        Try
            Dim sqlstring As String = String.Empty
            ' Status and Größe are written as integer text; the three flags go through
            ' modFunctions.BooleanToByte.
            sqlstring = "UPDATE [GridLayoutStatus] SET " &
                                "[Sichtbar] = " & CStr(Status) & ", " &
                                "[Groesse] = " & CStr(Größe) & ", " &
                                "[ZusaetzlicheFilter] = " & CStr(modFunctions.BooleanToByte(ZusätzlicheFilterAnzeigen, 0)) & ", " &
                                "[Spaltenbeschriftung] = " & CStr(modFunctions.BooleanToByte(SpaltenbeschriftungAnzeigen, 0)) & ", " &
                                "[Geloeschte] = " & CStr(modFunctions.BooleanToByte(GelöschteAdressenAnzeigen, 0)) & " " &
                                "WHERE [UserID] = " & UserID & " " &
                                "AND [ProgrammName] = '" & SqlText(ProgrammName) & "' " &
                                "AND [FormularName] = '" & SqlText(FormularName) & "' " &
                                "AND [GridContolName] = '" & SqlText(GridControlName) & "' "
            Database.DBSExecute(sqlstring, Nothing, False, True, Nothing)
        Catch ex As Exception
            FileIO.WriteErrorLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Setzt die Einstellungen für das zuletzt geladene Layout.
    ''' </summary>
    ''' <param name="dbc">Aktive Datenbankverbindung.</param>
    ''' <param name="UserID">Die eindeutige ID des Users.</param>
    ''' <param name="ProgrammName">Der Name des Programms.</param>
    ''' <param name="FormularName">Der Name des Formulars.</param>
    ''' <param name="GridControlName">Der Name des Grids.</param>
    ''' <param name="Status">Sichtbar/Unsichtbar</param>
    ''' <param name="Größe">Die Höhe/Breite des Grids.</param>
    ''' <param name="ZusätzlicheFilterAnzeigen">True: Zusätzliche Filter Anzeigen - False: Zusätzliche Filter Verstecken</param>
    ''' <param name="SpaltenbeschriftungAnzeigen">True: Zeige die Spaltenbeschriftung an - False: Verstecke die Spaltenbeschriftung</param>
    ''' <param name="GelöschteAdressenAnzeigen">True: Zeige gelöschte Adressen an - False: Verstecke gelöschte Adressen an</param>
    Public Shared Sub SetLastLayoutSettings(ByRef dbc As IDbConnection, ByVal UserID As Integer, ByVal ProgrammName As String, ByVal FormularName As String, ByVal GridControlName As String,
                                            ByVal Status As Integer, ByVal Größe As Integer, ByVal ZusätzlicheFilterAnzeigen As Boolean, ByVal SpaltenbeschriftungAnzeigen As Boolean, ByVal GelöschteAdressenAnzeigen As Boolean)
        ' Update only: without a status row created by SetLastLayoutID, this call changes nothing.
        Try
            Dim sqlstring As String = String.Empty

            sqlstring = "UPDATE [GridLayoutStatus] SET "
            sqlstring = sqlstring & "[Sichtbar] = " & CStr(Status) & ", "
            sqlstring = sqlstring & "[Groesse] = " & CStr(Größe) & ", "
            sqlstring = sqlstring & "[ZusaetzlicheFilter] = " & CStr(modFunctions.BooleanToByte(ZusätzlicheFilterAnzeigen, 0)) & ", "
            sqlstring = sqlstring & "[Spaltenbeschriftung] = " & CStr(modFunctions.BooleanToByte(SpaltenbeschriftungAnzeigen, 0)) & ", "
            sqlstring = sqlstring & "[Geloeschte] = " & CStr(modFunctions.BooleanToByte(GelöschteAdressenAnzeigen, 0)) & " "
            sqlstring = sqlstring & "WHERE [UserID] = " & UserID & " "
            sqlstring = sqlstring & "AND [ProgrammName] = '" & SqlText(ProgrammName) & "' "
            sqlstring = sqlstring & "AND [FormularName] = '" & SqlText(FormularName) & "' "
            sqlstring = sqlstring & "AND [GridContolName] = '" & SqlText(GridControlName) & "' "
            Database.DBExecute(dbc, sqlstring, Nothing, False, True, Database.EnumConnectionType.pc, Nothing)

        Catch ex As Exception
            FileIO.WriteErrorLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Liefert die Einstellungen für das zuletzt geladene Layout.
    ''' </summary>
    ''' <param name="UserID">Die eindeutige ID des Users.</param>
    ''' <param name="ProgrammName">Der Name des Programms.</param>
    ''' <param name="FormularName">Der Name des Formulars.</param>
    ''' <param name="GridControlName">Der Name des Grids.</param>
    ''' <param name="Status">Sichtbar/Unsichtbar</param>
    ''' <param name="Größe">Die Höhe/Breite des Grids.</param>
    ''' <param name="ZusätzlicheFilterAnzeigen">True: Zusätzliche Filter Anzeigen - False: Zusätzliche Filter Verstecken</param>
    ''' <param name="SpaltenbeschriftungAnzeigen">True: Zeige die Spaltenbeschriftung an - False: Verstecke die Spaltenbeschriftung</param>
    ''' <param name="GelöschteAdressenAnzeigen">True: Zeige gelöschte Adressen an - False: Verstecke gelöschte Adressen an</param>
    Public Shared Sub GetLastLayoutSettings(ByVal UserID As Integer, ByVal ProgrammName As String, ByVal FormularName As String, ByVal GridControlName As String,
                                            ByRef Status As Integer, ByRef Größe As Integer, ByRef ZusätzlicheFilterAnzeigen As Boolean, ByRef SpaltenbeschriftungAnzeigen As Boolean, ByRef GelöschteAdressenAnzeigen As Boolean)
        ' The ByRef arguments keep the caller's values when the read fails or no row matches, so
        ' whatever the caller passes in acts as the default.
        Try
            Dim sqlstring As String = String.Empty
            Dim dbt As New DataTable

            sqlstring = "SELECT [Sichtbar],[Groesse],[ZusaetzlicheFilter],[Spaltenbeschriftung],[Geloeschte] FROM [GridLayoutStatus] "
            sqlstring = sqlstring & "WHERE [UserID] = " & UserID & " "
            sqlstring = sqlstring & "AND [ProgrammName] = '" & SqlText(ProgrammName) & "' "
            sqlstring = sqlstring & "AND [FormularName] = '" & SqlText(FormularName) & "' "
            sqlstring = sqlstring & "AND [GridContolName] = '" & SqlText(GridControlName) & "' "

            If Database.DBSRead(dbt, sqlstring) AndAlso dbt IsNot Nothing Then
                If dbt.Rows.Count > 0 Then
                    Status = Database.NINI(dbt.Rows(0)("Sichtbar"), 0, 0)
                    Größe = Database.NINI(dbt.Rows(0)("Groesse"), 120, 0)
                    ' The raw column value goes to NINB, which applies its default to a DBNull
                    ' flag.
                    ZusätzlicheFilterAnzeigen = Database.NINB(dbt.Rows(0)("ZusaetzlicheFilter"), True)
                    SpaltenbeschriftungAnzeigen = Database.NINB(dbt.Rows(0)("Spaltenbeschriftung"), True)
                    GelöschteAdressenAnzeigen = Database.NINB(dbt.Rows(0)("Geloeschte"), True)
                End If
            End If
        Catch ex As Exception
            FileIO.WriteErrorLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Liefert die Einstellungen für das zuletzt geladene Layout.
    ''' </summary>
    ''' <param name="dbc">Aktive Datenbankverbindung.</param>
    ''' <param name="UserID">Die eindeutige ID des Users.</param>
    ''' <param name="ProgrammName">Der Name des Programms.</param>
    ''' <param name="FormularName">Der Name des Formulars.</param>
    ''' <param name="GridControlName">Der Name des Grids.</param>
    ''' <param name="Status">Sichtbar/Unsichtbar</param>
    ''' <param name="Größe">Die Höhe/Breite des Grids.</param>
    ''' <param name="ZusätzlicheFilterAnzeigen">True: Zusätzliche Filter Anzeigen - False: Zusätzliche Filter Verstecken</param>
    ''' <param name="SpaltenbeschriftungAnzeigen">True: Zeige die Spaltenbeschriftung an - False: Verstecke die Spaltenbeschriftung</param>
    ''' <param name="GelöschteAdressenAnzeigen">True: Zeige gelöschte Adressen an - False: Verstecke gelöschte Adressen an</param>
    Public Shared Sub GetLastLayoutSettings(ByRef dbc As IDbConnection, ByVal UserID As Integer, ByVal ProgrammName As String, ByVal FormularName As String, ByVal GridControlName As String,
                                            ByRef Status As Integer, ByRef Größe As Integer, ByRef ZusätzlicheFilterAnzeigen As Boolean, ByRef SpaltenbeschriftungAnzeigen As Boolean, ByRef GelöschteAdressenAnzeigen As Boolean)
        ' Outputs are only assigned when a row is found; otherwise the caller's values stay as
        ' they are.
        Try
            Dim sqlstring As String = String.Empty
            Dim dbt As New DataTable

            sqlstring = "SELECT [Sichtbar],[Groesse],[ZusaetzlicheFilter],[Spaltenbeschriftung],[Geloeschte] FROM [GridLayoutStatus] "
            sqlstring = sqlstring & "WHERE [UserID] = " & UserID & " "
            sqlstring = sqlstring & "AND [ProgrammName] = '" & SqlText(ProgrammName) & "' "
            sqlstring = sqlstring & "AND [FormularName] = '" & SqlText(FormularName) & "' "
            sqlstring = sqlstring & "AND [GridContolName] = '" & SqlText(GridControlName) & "' "

            If Database.DBRead(dbc, dbt, sqlstring, Nothing, False, True, Database.EnumConnectionType.pc) AndAlso dbt IsNot Nothing Then
                If dbt.Rows.Count > 0 Then
                    Status = Database.NINI(dbt.Rows(0)("Sichtbar"), 0, 0)
                    Größe = Database.NINI(dbt.Rows(0)("Groesse"), 120, 0)
                    ' A DBNull flag column is passed to NINB as is and receives its default.
                    ZusätzlicheFilterAnzeigen = Database.NINB(dbt.Rows(0)("ZusaetzlicheFilter"), True)
                    SpaltenbeschriftungAnzeigen = Database.NINB(dbt.Rows(0)("Spaltenbeschriftung"), True)
                    GelöschteAdressenAnzeigen = Database.NINB(dbt.Rows(0)("Geloeschte"), True)
                End If
            End If
        Catch ex As Exception
            FileIO.WriteErrorLog(ex)
        End Try
    End Sub

End Class
