' Provides a per-user application lock stored as rows in the ModuleGestartet table, thin static
' wrappers around a license form and pass-throughs to grid layout functions. Each of the four
' License wrappers around the form creates a LicenseFrom, calls one member, closes the form and
' returns a fallback value if anything throws. The lock row is keyed by Application.ProductName
' and the user's ID. ApplicationLock checks ApplicationLocked first, lets the user clear an
' existing row through ApplicationUnlock, then inserts a new row. ApplicationHandler deletes that
' row again when it is disposed.
Imports Universal4
Imports System.Data.OleDb

Public Class License

    ''' <summary>
    ''' Only UnknownError and OK have explicit values; the later members take 2 through 6 in
    ''' declared order, so inserting or reordering members changes the numbers callers may have
    ''' stored or compared.
    ''' </summary>
    Public Enum LicenseResult
        UnknownError = 0
        OK = 1
        EmptyFirmFile
        EmptyApplicationFile
        FirmNotFound
        ApplicationNotFound
        WrongLicense
    End Enum

    ''' <summary>
    ''' The form is closed only after Show has returned. An exception from construction or from the
    ''' dialog yields DialogResult.None, and in that case Close is skipped.
    ''' </summary>
    Public Shared Function Show(Optional Caption As String = Nothing) As DialogResult
        Try
            Dim LicenseFromForm As New LicenseFrom()
            Dim ret As DialogResult = LicenseFromForm.Show(Caption)
            LicenseFromForm.Close()
            Return ret
        Catch ex As Exception
            Return DialogResult.None
        End Try
    End Function
    ''' <summary>
    ''' Passes Nothing for both arguments of the form's HasLicense, and maps any exception to
    ''' UnknownError rather than to a specific failure code.
    ''' </summary>
    Public Shared Function HasLicense() As LicenseResult
        Try
            Dim LicenseFromForm As New LicenseFrom()
            Dim Ret As LicenseResult = LicenseFromForm.HasLicense(Nothing, Nothing)
            LicenseFromForm.Close()
            Return Ret
        Catch ex As Exception
            Return LicenseResult.UnknownError
        End Try
    End Function
    ''' <summary>
    ''' Any exception is turned into a Nothing result.
    ''' </summary>
    Public Shared Function GetFirmName() As String
        Try
            Dim LicenseFromForm As New LicenseFrom()
            Dim Ret As String = LicenseFromForm.GetFirmName(Nothing)
            LicenseFromForm.Close()
            Return Ret
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' WriteLicenseFile is forwarded unchanged alongside the master key. Any exception is turned
    ''' into a Nothing result.
    ''' </summary>
    Public Shared Function GetLicenseCode(MasterKey As String, Optional WriteLicenseFile As Boolean = False) As String
        Try
            Dim LicenseFromForm As New LicenseFrom()
            Dim Ret As String = LicenseFromForm.GetLicenseCode(MasterKey, Nothing, WriteLicenseFile)
            LicenseFromForm.Close()
            Return Ret
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Uses the shared Database.DB connection.
    ''' </summary>
    Public Shared Function ApplicationLock(DBUser As UserLogin.StructureUserLogin) As Boolean
        Return ApplicationLock(Database.DB, DBUser)
    End Function
    ''' <summary>
    ''' Returns True only when a new lock row was inserted. Declining the prompt, a failed unlock, a
    ''' failed insert and any exception all return False.
    ''' </summary>
    Public Shared Function ApplicationLock(ByRef DBConnection As IDbConnection, DBUser As UserLogin.StructureUserLogin) As Boolean
        Dim DBDate As Date
        Try
            Dim Parameters As New ArrayList
            ' If a row already exists, the user is shown its timestamp and asked to release it.
            ' Answering No returns False without inserting. Answering Yes deletes the row and then
            ' falls through to the insert.
            If ApplicationLocked(DBUser, DBDate) = True Then
                If DevExpress.XtraEditors.XtraMessageBox.Show("Benutzter " & DBUser.Name & " hat sich bereits am " & DBDate.ToString & " angemeldet. Wollen Sie den Benutzter freigeben und sich erneut anmelden?", "", MessageBoxButtons.YesNo, MessageBoxIcon.Stop) = DialogResult.Yes Then
                    If ApplicationUnlock(DBConnection, DBUser) = False Then Return False
                Else
                    Return False
                End If
            End If
            ' The parameters are added in the order Modul, BenutzerID, Datum. The column list and
            ' the value list at the insert are both built from this one ArrayList, so their
            ' positions line up.
            Database.DBParameterAdd(DBConnection, Parameters, Application.ProductName, "Modul", OleDbType.VarChar, 255, False)
            Database.DBParameterAdd(DBConnection, Parameters, DBUser.ID.ToString, "BenutzerID", OleDbType.VarChar, 50, False)
            Database.DBParameterAdd(DBConnection, Parameters, Now.ToString, "Datum", OleDbType.DBTimeStamp, 0, False)
            ' Success requires at least one affected row reported by DBExecute.
            If Database.DBExecute(DBConnection, "INSERT INTO ModuleGestartet (" & Database.DBParameter(Parameters, False, -1, -1).ParameterList & ") VALUES (" & Database.DBParameter(Parameters, False, -1, -1).ValueList & ")", Parameters, False, True, Database.EnumConnectionType.Standard, Nothing) > 0 Then
                Return True
            End If
            Return False
        Catch ex As Exception
            ' Failures are logged to ERROR.LOG and then reported only as False.
            Universal4.FileIO.WriteErrorLog(ex, Nothing, False, "ERROR.LOG", False)
            Return False
        End Try
    End Function
    Public Shared Function ApplicationUnlock(DBUser As UserLogin.StructureUserLogin) As Boolean
        Return ApplicationUnlock(Database.DB, DBUser)
    End Function
    ''' <summary>
    ''' Single quotes in the product name and user ID are doubled so they stay inside the SQL string
    ''' literals. Returns False both when no lock row matched and when an exception occurred.
    ''' </summary>
    Public Shared Function ApplicationUnlock(ByRef DBConnection As IDbConnection, DBUser As UserLogin.StructureUserLogin) As Boolean
        Try
            If Database.DBExecute(DBConnection, "DELETE FROM ModuleGestartet WHERE Modul='" & Replace(Application.ProductName, "'", "''") & "' AND BenutzerID='" & Replace(DBUser.ID.ToString, "'", "''") & "'", Nothing, False, True, Database.EnumConnectionType.Standard, Nothing) > 0 Then Return True
            Return False
        Catch ex As Exception
            Universal4.FileIO.WriteErrorLog(ex, Nothing, False, "ERROR.LOG", False)
            Return False
        End Try
    End Function
    Public Shared Function ApplicationLocked(DBUser As UserLogin.StructureUserLogin, ByRef DBDate As Date) As Boolean
        Return ApplicationLocked(Database.DB, DBUser, DBDate)
    End Function
    ''' <summary>
    ''' True means at least one matching row exists. DBDate is written only in that case; otherwise
    ''' it keeps the value the caller passed in. A read failure is logged and returns False, the
    ''' same as "not locked".
    ''' </summary>
    Public Shared Function ApplicationLocked(ByRef DBConnection As IDbConnection, DBUser As UserLogin.StructureUserLogin, ByRef DBDate As Date) As Boolean
        Try
            Dim DBTable As DataTable = Nothing
            Database.DBRead(DBConnection, DBTable, "SELECT Datum FROM ModuleGestartet WHERE Modul='" & Replace(Application.ProductName, "'", "''") & "' AND BenutzerID='" & Replace(DBUser.ID.ToString, "'", "''") & "'", Nothing, False, True, Database.EnumConnectionType.Standard)
            If DBTable.Rows.Count > 0 Then
                ' With several matching rows, only the first row's Datum is used.
                DBDate = Database.NINT(DBTable.Rows(0).Item("Datum"), Nothing, Database.EnumTimeType.Standard)
                Return True
            End If
            Return False
        Catch ex As Exception
            Universal4.FileIO.WriteErrorLog(ex, Nothing, False, "ERROR.LOG", False)
            Return False
        End Try
    End Function

End Class

''' <summary>
''' Every member forwards its arguments unchanged to GridLayoutFunctions. The overloads pair a
''' single view or a list of views with either a ListBoxControl or an explicit layout name.
''' DevExpress view types are written fully qualified because, inside this class, a bare GridView
''' would resolve to the class itself.
''' </summary>
Public Class GridView

    Public Shared Function GetLayoutList(ByRef GridView As DevExpress.XtraGrid.Views.Grid.GridView, ByRef ListBox As DevExpress.XtraEditors.ListBoxControl, Optional LayoutPath As String = Nothing) As Boolean
        Return GridLayoutFunctions.GetLayoutList(GridView, ListBox, LayoutPath)
    End Function
    Public Shared Function GetLayoutList(ByRef GridView As DevExpress.XtraGrid.Views.Grid.GridView, Optional LayoutPath As String = Nothing) As List(Of String)
        Return GridLayoutFunctions.GetLayoutList(GridView, LayoutPath)
    End Function
    Public Shared Function SaveLayout(GridViewList As List(Of DevExpress.XtraGrid.Views.Grid.GridView), ByRef ListBox As DevExpress.XtraEditors.ListBoxControl, Optional LayoutName As String = Nothing, Optional LayoutPath As String = Nothing) As Boolean
        Return GridLayoutFunctions.SaveLayout(GridViewList, ListBox, LayoutName, LayoutPath)
    End Function
    Public Shared Function SaveLayout(ByRef GridView As DevExpress.XtraGrid.Views.Grid.GridView, ByRef ListBox As DevExpress.XtraEditors.ListBoxControl, Optional LayoutName As String = Nothing, Optional LayoutPath As String = Nothing) As Boolean
        Return GridLayoutFunctions.SaveLayout(GridView, ListBox, LayoutName, LayoutPath)
    End Function
    Public Shared Function SaveLayout(GridViewList As List(Of DevExpress.XtraGrid.Views.Grid.GridView), Optional DefaultName As String = Nothing, Optional LayoutName As String = Nothing, Optional LayoutPath As String = Nothing) As Boolean
        Return GridLayoutFunctions.SaveLayout(GridViewList, DefaultName, LayoutName, LayoutPath)
    End Function
    Public Shared Function SaveLayout(ByRef GridView As DevExpress.XtraGrid.Views.Grid.GridView, Optional DefaultName As String = Nothing, Optional LayoutName As String = Nothing, Optional LayoutPath As String = Nothing) As Boolean
        Return GridLayoutFunctions.SaveLayout(GridView, DefaultName, LayoutName, LayoutPath)
    End Function
    Public Shared Function LoadLayout(GridViewList As List(Of DevExpress.XtraGrid.Views.Grid.GridView), ByRef ListBox As DevExpress.XtraEditors.ListBoxControl, Optional LayoutPath As String = Nothing) As Boolean
        Return GridLayoutFunctions.LoadLayout(GridViewList, ListBox, LayoutPath)
    End Function
    Public Shared Function LoadLayout(ByRef GridView As DevExpress.XtraGrid.Views.Grid.GridView, ByRef ListBox As DevExpress.XtraEditors.ListBoxControl, Optional LayoutPath As String = Nothing) As Boolean
        Return GridLayoutFunctions.LoadLayout(GridView, ListBox, LayoutPath)
    End Function
    Public Shared Function LoadLayout(GridViewList As List(Of DevExpress.XtraGrid.Views.Grid.GridView), LayoutName As String, Optional LayoutPath As String = Nothing) As Boolean
        Return GridLayoutFunctions.LoadLayout(GridViewList, LayoutName, LayoutPath)
    End Function
    Public Shared Function LoadLayout(ByRef GridView As DevExpress.XtraGrid.Views.Grid.GridView, LayoutName As String, Optional LayoutPath As String = Nothing) As Boolean
        Return GridLayoutFunctions.LoadLayout(GridView, LayoutName, LayoutPath)
    End Function
    Public Shared Function DeleteLayout(GridViewList As List(Of DevExpress.XtraGrid.Views.Grid.GridView), ByRef ListBox As DevExpress.XtraEditors.ListBoxControl, Optional LayoutPath As String = Nothing) As Boolean
        Return GridLayoutFunctions.DeleteLayout(GridViewList, ListBox, LayoutPath)
    End Function
    Public Shared Function DeleteLayout(ByRef GridView As DevExpress.XtraGrid.Views.Grid.GridView, ByRef ListBox As DevExpress.XtraEditors.ListBoxControl, Optional LayoutPath As String = Nothing) As Boolean
        Return GridLayoutFunctions.DeleteLayout(GridView, ListBox, LayoutPath)
    End Function
    Public Shared Function DeleteLayout(GridViewList As List(Of DevExpress.XtraGrid.Views.Grid.GridView), LayoutName As String, Optional LayoutPath As String = Nothing) As Boolean
        Return GridLayoutFunctions.DeleteLayout(GridViewList, LayoutName, LayoutPath)
    End Function
    Public Shared Function DeleteLayout(ByRef GridView As DevExpress.XtraGrid.Views.Grid.GridView, LayoutName As String, Optional LayoutPath As String = Nothing) As Boolean
        Return GridLayoutFunctions.DeleteLayout(GridView, LayoutName, LayoutPath)
    End Function
    ''' <summary>
    ''' Takes a BaseView, so views other than GridView can be reset through this overload.
    ''' </summary>
    Public Shared Function ResetLayout(ByRef GridView As DevExpress.XtraGrid.Views.Base.BaseView) As Boolean
        Return GridLayoutFunctions.ResetLayout(GridView)
    End Function
    Public Shared Function ResetLayout(ByRef GridControl As DevExpress.XtraGrid.GridControl) As Boolean
        Return GridLayoutFunctions.ResetLayout(GridControl)
    End Function

End Class

''' <summary>
''' Keeps a connection and a user so the matching lock row is deleted on Dispose. A Using block
''' therefore ties the lock's release to a scope. It does not take the lock itself; ApplicationLock
''' must have been called beforehand.
''' </summary>
Friend Class ApplicationHandler
    Implements IDisposable

    Private User As UserLogin.StructureUserLogin
    Private Connection As IDbConnection

    Public Sub New(DBConnection As IDbConnection, DBUser As UserLogin.StructureUserLogin)
        Connection = DBConnection
        User = DBUser
    End Sub

    ''' <summary>
    ''' Has no guard against being called twice, so each call issues another DELETE. The Boolean
    ''' result of the unlock is discarded, so a failed release goes unnoticed here apart from the
    ''' error log.
    ''' </summary>
    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        License.ApplicationUnlock(Connection, User)
    End Sub

End Class

Public Class DBFieldArray

    ''' <summary>
    ''' Several names share values: String equals Text (1), Zahl equals ZahlINT (2) and Dezimal
    ''' equals ZahlDBL (3). Comparisons cannot tell these names apart. NText and NTextMemo are Text
    ''' and TextMemo plus 100.
    ''' </summary>
    Public Enum DatenTyp
        Text = 1
        TextMemo = 5
        ZahlINT = 2
        ZahlDBL = 3
        Datum = 4
        Binary = 99
        NText = 101
        NTextMemo = 105
        Subselect = 201
        [String] = 1
        Zahl = 2
        Dezimal = 3
    End Enum

    Public Property FieldName As String
    ''' <summary>
    ''' Declared as Object, so any value type or Nothing can be stored, and the value is not checked
    ''' against FieldType here.
    ''' </summary>
    Public Property FieldValue() As Object
    Public Property FieldType As DatenTyp
    Public Property CutFieldToSize As Boolean

End Class
