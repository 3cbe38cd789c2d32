Imports System.Data.Common
Imports Universal4.Database
Imports Universal4.FileIO

Public Class ExecuteSelect


#Region "Variablen bzw. Properties und Consts und Enums"


	''' <summary>
	''' Shared connection used by the first ExecuteSelect overload. Each call closes whatever
	''' connection a previous call left open (AutoCloseConnection = False) and replaces it with a
	''' new one.
	''' </summary>
	Private Shared cn As SqlClient.SqlConnection
	''' <summary>
	''' Access counterpart of the SQL connection field, handled the same way in the MsAccess branch.
	''' </summary>
	Private Shared AccCn As OleDb.OleDbConnection
#End Region

#Region "Select Functions (which returns will datatables)"
	''' <summary>
	''' Executes SELECT statements, and fill the datatable
	''' </summary>
	Public Shared Function ExecuteSelect(ByRef dt As DataTable, ByRef sqlstr As String, Optional ByVal AutoCloseConnection As Boolean = True) As Boolean

		' Connection settings come from the first entry of DBConnectionParameter, and its Type
		' picks the provider. A Type matching neither case leaves the Select without a Return, so
		' the function yields False, as it also does when the outer Catch runs.
		Try
			Dim ConParam As DBConnectionParameterData = CType(DBConnectionParameter(0), DBConnectionParameterData)
			Select Case ConParam.Type
				Case EnumConnectionType.MsSql
					Try

						Dim ConnectionString As String
						' Pwd is appended only for a non-empty password. Application Name is set
						' to this assembly's name in both forms.
						If ConParam.Password.Length > 0 Then
							ConnectionString = "Server=" & ConParam.Server & _
											";database= " & ConParam.Database & _
											" ;User ID =" & ConParam.User & _
											";Pwd=" & ConParam.Password & _
											";Application Name=" & My.Application.Info.AssemblyName
						Else
							ConnectionString = "Server=" & ConParam.Server & _
								   ";database= " & ConParam.Database & _
								   " ;User ID =" & ConParam.User & _
								   ";Application Name=" & My.Application.Info.AssemblyName
						End If

						' Closing before replacing means a connection kept open by an earlier call
						' with AutoCloseConnection = False is not left open once the field points
						' to the new one.
						If cn IsNot Nothing AndAlso cn.State <> ConnectionState.Closed Then cn.Close()
						cn = New SqlClient.SqlConnection(ConnectionString)

						If cn.State = ConnectionState.Closed Then cn.Open()

						Dim adapter = New SqlClient.SqlDataAdapter(sqlstr, cn)
						' dt is ByRef and gets a fresh table, so any table the caller passed in is
						' replaced, not appended to.
						dt = New DataTable()
						adapter.Fill(dt)
						adapter.Dispose()

						Return True
					Catch ex As Exception
						' On failure the caller's table reference becomes Nothing, so callers must
						' check the return value or test dt before reading rows.
						dt = Nothing
						WriteErrorLog(ex, Nothing, False, "ERROR.LOG", False)
						Return False
					Finally
						' With AutoCloseConnection = False the connection stays open in the shared
						' field until the next call closes it.
						If AutoCloseConnection Then
							If cn.State <> ConnectionState.Closed Then _
								cn.Close()
						End If
					End Try
				Case EnumConnectionType.MsAccess
					Try
						If AccCn IsNot Nothing AndAlso AccCn.State <> ConnectionState.Closed Then AccCn.Close()
						' The Database setting is used as the Jet data source path. Server, user
						' and password play no part for Access.
						AccCn = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & ConParam.Database & ";")
						If AccCn.State = ConnectionState.Closed Then AccCn.Open()

						Dim adapter = New OleDb.OleDbDataAdapter(sqlstr, AccCn)
						dt = New DataTable()
						adapter.Fill(dt)
						Return True
					Catch ex As Exception
						dt = Nothing
						WriteErrorLog(ex, Nothing, False, "ERROR.LOG", False)
						Return False
					Finally
						If AutoCloseConnection Then
							If AccCn.State <> ConnectionState.Closed Then _
								AccCn.Close()
						End If
					End Try
			End Select
		Catch ex As Exception
			WriteErrorLog(ex, Nothing, False, "ERROR.LOG", False)
		End Try

	End Function
	''' <summary>
	''' Works on a connection the caller owns: it opens it if closed and, with AutoCloseConnection,
	''' closes it afterwards. The branch is chosen by the configured Type, not by the object's real
	''' class, so a connection of the other provider fails the DirectCast, is logged and returns
	''' False.
	''' </summary>
	Public Shared Function ExecuteSelect(ByRef IDBConn As IDbConnection, ByRef dt As DataTable, ByRef sqlstr As String, Optional ByVal AutoCloseConnection As Boolean = True) As Boolean

		Try
			Select Case CType(DBConnectionParameter(0), DBConnectionParameterData).Type
				Case EnumConnectionType.MsSql
					Try
						If IDBConn.State = ConnectionState.Closed Then IDBConn.Open()

						Dim cn As SqlClient.SqlConnection = New SqlClient.SqlConnection
						cn = DirectCast(IDBConn, SqlClient.SqlConnection)
						Dim adapter = New SqlClient.SqlDataAdapter(sqlstr, cn)
						dt = New DataTable()
						adapter.Fill(dt)
						adapter.Dispose()

						Return True
					Catch ex As Exception
						dt = Nothing
						WriteErrorLog(ex, Nothing, False, "ERROR.LOG", False)
						Return False
					Finally
						If AutoCloseConnection Then
							If IDBConn.State <> ConnectionState.Closed Then _
							  IDBConn.Close()
						End If
					End Try
				Case EnumConnectionType.MsAccess
					Try
						If IDBConn.State = ConnectionState.Closed Then IDBConn.Open()
						Dim cn As OleDb.OleDbConnection = New OleDb.OleDbConnection
						cn = DirectCast(IDBConn, OleDb.OleDbConnection)
						Dim adapter = New OleDb.OleDbDataAdapter(sqlstr, cn)
						dt = New DataTable()
						adapter.Fill(dt)
						Return True
					Catch ex As Exception
						dt = Nothing
						WriteErrorLog(ex, Nothing, False, "ERROR.LOG", False)
						Return False
					Finally
						If AutoCloseConnection Then
							If IDBConn.State <> ConnectionState.Closed Then _
							   IDBConn.Close()
						End If
					End Try
			End Select
		Catch ex As Exception
			WriteErrorLog(ex, Nothing, False, "ERROR.LOG", False)
		End Try

	End Function
	''' <summary>
	''' This Function executes select Statement to your database
	''' </summary>
	''' <param name="sc">Sql connection</param>
	''' <param name="dt">the result datatable</param>
	''' <param name="sqlstr">query string</param>
	''' <param name="AutoCloseConnection">Must the connection closed after query</param>
	Public Shared Function ExecuteSelectSQL(ByRef sc As SqlClient.SqlConnection, ByRef dt As DataTable, ByRef sqlstr As String, Optional ByVal AutoCloseConnection As Boolean = True) As Boolean

		' Same steps as the overloads above, but without consulting DBConnectionParameter. The
		' caller's SqlConnection is used directly.
		Try
			If sc.State = ConnectionState.Closed Then sc.Open()

			Dim adapter = New SqlClient.SqlDataAdapter(sqlstr, sc)
			dt = New DataTable()
			adapter.Fill(dt)
			adapter.Dispose()

			Return True
		Catch ex As Exception
			dt = Nothing
			WriteErrorLog(ex, Nothing, False, "ERROR.LOG", False)
			Return False
		Finally
			If AutoCloseConnection Then
				If sc.State <> ConnectionState.Closed Then _
				  sc.Close()
			End If
		End Try

	End Function

	''' <summary>
	''' get next free id (exept of auto increment fields) from database
	''' </summary>
	''' <param name="TableName">Tabllenname</param>
	''' <param name="IDField">ID field name</param>
	''' <returns>next streigt ID or 1 on error or -1 when by error on db</returns>
	Public Shared Function GetNewID(ByVal TableName As String, Optional ByVal IDField As String = "ID") As Integer
		Dim dt As DataTable = New DataTable
		Dim sqlstr As String

		Try
			' Example: if the highest stored ID is 41, the query returns one row with MaxID 41 and
			' the function returns 42. On an empty table MAX yields NULL and the result is 1.
			sqlstr = "SELECT MAX(" & IDField & ") AS MaxID FROM " & TableName
			' The Boolean result is ignored. If the query fails, ExecuteSelect sets dt to Nothing,
			' reading dt.Rows then throws, and the Catch returns -1.
			ExecuteSelect(dt, sqlstr, True)
			If dt.Rows.Count < 1 Then Return 1

			If Not IsDBNull(dt.Rows(0)("MaxID")) Then
				Return CInt((dt.Rows(0)("MaxID"))) + 1
			Else
				Return 1
			End If
		Catch ex As Exception
			Return -1
		End Try

	End Function

	''' <summary>
	''' Ermittelt die letzte eingefügte ID
	''' </summary>
	''' <param name="IDBConn">Datenbankverbindung</param>
	''' <param name="TableName">Tabellen name</param>
	''' <param name="AutoCloseConnection">Soll die Verbindung automatisch wieder geschlossen werden?</param>
	''' <returns>ID der letzten eintragung. Bei einem Fehler wird 0 zurückgegeben.</returns>
	''' <remarks>Die Tabllenspalte die den Autowert erhält muss sich als erste Spalte befinden</remarks>
	Public Shared Function GetLastInsertedID_SQLScalar(ByRef IDBConn As IDbConnection, ByVal TableName As String, Optional ByVal AutoCloseConnection As Boolean = True) As Integer

		Try

			Dim cn As New SqlClient.SqlConnection
			' @@Identity is the last identity value generated on this connection, in any table.
			' The FROM clause yields one row per table row, and ExecuteScalar takes the first. On
			' an empty table no row comes back, ExecuteScalar returns Nothing and the function
			' returns -1.
			Dim sqlstr As String = "SELECT @@Identity FROM " & TableName
			Dim ident As String = ""
			Select Case CType(DBConnectionParameter(0), DBConnectionParameterData).Type
				Case EnumConnectionType.MsSql
					Try
						' The caller's connection must be a SqlConnection; otherwise the cast
						' throws and the result is 0.
						cn = DirectCast(IDBConn, SqlClient.SqlConnection)
						Dim cmd As New SqlClient.SqlCommand(sqlstr, cn)
						cmd.CommandText = sqlstr

						If cn.State = ConnectionState.Closed Then cn.Open()

						ident = cmd.ExecuteScalar()

						' Result codes are the identity on success, -1 when the value is not
						' numeric, 0 when an exception is caught (the outer Catch also leaves the
						' default 0), and -999 for configurations other than SQL Server.
						If IsNumeric(ident) Then
							Return CInt(ident)
						Else
							Return -1 '' Failt by check Last inserted ID 
						End If

					Catch ex As Exception
						WriteErrorLog(ex, Nothing, False, "ERROR.LOG", False)
						Return 0
					Finally
						If AutoCloseConnection Then cn.Close()
					End Try
				Case Else
					Return -999 'Functions is only available by MS SQl-Server

			End Select

		Catch ex As Exception
			WriteErrorLog(ex, Nothing, False, "ERROR.LOG", False)
		End Try

	End Function

	''' <summary>
	''' Ermittelt die letzte eingefügte ID
	''' </summary>
	''' <param name="TableName">Tabellen name</param>
	''' <param name="AutoCloseConnection">Soll die Verbindung automatisch wieder geschlossen werden?</param>
	''' <returns>ID der letzten eintragung. Bei einem Fehler wird 0 zurückgegeben.</returns>
	''' <remarks>Die Tabllenspalte die den Autowert erhält muss sich als erste Spalte befinden</remarks>
	Public Shared Function GetLastInsertedID_SQLScalar(ByVal TableName As String, Optional ByVal AutoCloseConnection As Boolean = True) As Integer

		Try

			Dim cn As SqlClient.SqlConnection = Nothing
			' IDENT_CURRENT returns the last identity generated for the named table in any
			' session. The table name is passed as a parameter rather than spliced into the text.
			Dim sqlstr As String = "SELECT IDENT_CURRENT(@TableName)"
			Dim ConParam As DBConnectionParameterData
			Dim ident As String = ""

			ConParam = CType(DBConnectionParameter(0), DBConnectionParameterData)
			Select Case ConParam.Type
				Case EnumConnectionType.MsSql
					Try
						Dim ConnectionString As String
						If ConParam.Password.Length > 0 Then
							ConnectionString = "Server=" & ConParam.Server & _
											";database= " & ConParam.Database & _
											" ;User ID =" & ConParam.User & _
											";Pwd=" & ConParam.Password & _
											";Application Name=" & My.Application.Info.AssemblyName
						Else
							ConnectionString = "Server=" & ConParam.Server & _
											   ";database= " & ConParam.Database & _
											   " ;User ID =" & ConParam.User & _
											   ";Application Name=" & My.Application.Info.AssemblyName
						End If

						' A dedicated connection is opened for this call and closed in Finally
						' whenever it was created, regardless of AutoCloseConnection.
						cn = New SqlClient.SqlConnection(ConnectionString)
						Dim cmd As New SqlClient.SqlCommand(sqlstr, cn)
						cmd.CommandText = sqlstr
						cmd.Parameters.AddWithValue("@TableName", TableName)

						If cn.State = ConnectionState.Closed Then cn.Open()

						ident = cmd.ExecuteScalar()

						' Same result codes as the overload above: identity, -1, 0 or -999.
						If IsNumeric(ident) Then
							Return CInt(ident)
						Else
							Return -1 '' Failt by check Last inserted ID 
						End If

					Catch ex As Exception
						WriteErrorLog(ex, Nothing, False, "ERROR.LOG", False)
						Return 0
					Finally
						If Not IsNothing(cn) Then cn.Close()
					End Try
				Case Else
					Return -999 'Functions is only available by MS SQl-Server

			End Select

		Catch ex As Exception
			WriteErrorLog(ex, Nothing, False, "ERROR.LOG", False)
		End Try

	End Function

#End Region

End Class
