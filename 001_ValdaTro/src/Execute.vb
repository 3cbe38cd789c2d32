' Runs SQL against the configured database and builds SQL text from parameter lists. The first
' entry of DBConnectionParameter decides whether SQL Server or OLE DB objects are used. Methods
' that open their own connection build a connection string from that entry's server, database,
' user and optional password. Overloads that take a connection use the caller's connection and
' open it only when it is closed. ExecuteNonQuery keeps its connections in shared fields, so a
' connection left open by one SQL Server call is closed by the next. Failures are reported through
' the return value: False or 0 with the exception text in RetErrStr, or Nothing after
' WriteErrorLog.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports Universal4.Database
Imports Universal4.FileIO

Public Class Execute


	''' <summary>
	''' DBase Connection
	''' </summary>
	Private Shared cn As SqlClient.SqlConnection

	''' <summary>
	''' Access Connection
	''' </summary>
	Private Shared AccCn As OleDb.OleDbConnection

	''' <summary>
	''' Summary:
	'''    Executes a Transact-SQL statement against the connection and returns the number of rows affected in SqlAffectedRows.
	''' Parameters:
	'''    sqlstr => SQL-String
	'''    RetErrStr => Error String
	'''    SqlAffectedRows => Rows affected
	'''    AutoCloseConnection => Standard-True= Close
	''' </summary>
	Public Shared Function ExecuteNonQuery(ByRef sqlstr As String, Optional ByRef RetErrStr As String = "", Optional ByRef SqlAffectedRows As Integer = 0, Optional AutoCloseConnection As Boolean = True) As Boolean
		Try
			' The first DBConnectionParameter entry picks the branch. Any other type matches no
			' Case, so the function ends without a Return and yields False.
			Select Case CType(DBConnectionParameter(0), DBConnectionParameterData).Type
				Case EnumConnectionType.SQLServer
					Try
						Dim ConnectionString As String
						' The Pwd key is added only when a password is set; otherwise the
						' connection string has no password part at all.
						If CType(DBConnectionParameter(0), DBConnectionParameterData).Password.Length > 0 Then
							ConnectionString = "Server=" & CType(DBConnectionParameter(0), DBConnectionParameterData).Server & ";database= " & CType(DBConnectionParameter(0), DBConnectionParameterData).Database & " ;User ID =" & CType(DBConnectionParameter(0), DBConnectionParameterData).User & ";Pwd=" & CType(DBConnectionParameter(0), DBConnectionParameterData).Password & ";Application Name=" & My.Application.Info.AssemblyName
						Else
							ConnectionString = "Server=" & CType(DBConnectionParameter(0), DBConnectionParameterData).Server & ";database= " & CType(DBConnectionParameter(0), DBConnectionParameterData).Database & " ;User ID =" & CType(DBConnectionParameter(0), DBConnectionParameterData).User & ";Application Name=" & My.Application.Info.AssemblyName
						End If
						' A connection left open by an earlier call with AutoCloseConnection False
						' is closed here before the field is replaced.
						If cn IsNot Nothing AndAlso cn.State <> ConnectionState.Closed Then cn.Close()
						cn = New SqlClient.SqlConnection(ConnectionString)
						If cn.State = ConnectionState.Closed Then cn.Open()
						Dim cm As New SqlCommand(sqlstr, cn)
						SqlAffectedRows = cm.ExecuteNonQuery
						Return True
					Catch ex As Exception
						' Appends rather than assigns, so a string reused across several calls
						' collects every error text in order.
						RetErrStr &= ex.ToString
						Return False
					Finally
						' Runs after either Return. With AutoCloseConnection False the shared
						' connection stays open for the caller until the next call.
						If AutoCloseConnection Then If cn.State <> ConnectionState.Closed Then cn.Close()
					End Try
				Case EnumConnectionType.OLEDB
					Try
						AccCn = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & CType(DBConnectionParameter(0), DBConnectionParameterData).Database & ";")
						If AccCn.State = ConnectionState.Closed Then AccCn.Open()
						Dim cmd As New OleDbCommand(sqlstr, AccCn)
						SqlAffectedRows = cmd.ExecuteNonQuery
						Return True
					Catch ex As Exception
						RetErrStr &= ex.ToString
						Return False
					Finally
						If AutoCloseConnection Then If AccCn.State <> ConnectionState.Closed Then AccCn.Close()
					End Try
			End Select
		Catch ex As Exception
			RetErrStr &= ex.ToString
		End Try
	End Function

	''' <summary>
	''' Summary:
	'''    Executes a Transact-SQL statement against the connection; returns True (-1) on success, otherwise False (0).
	''' Parameters:
	'''    DBConnection => Database connection
	'''    CommandString => SQL-String
	'''    RetErrStr => Error String
	'''    AutoCloseConnection => Standard-True= Close
	''' </summary>
	Public Shared Function ExecuteSQL(ByRef DBConnection As IDbConnection, CommandString As String, Optional ParameterList As ArrayList = Nothing, Optional InsertBrackets As Boolean = False, Optional AutoCloseConnection As Boolean = True, Optional ConstraintList As ArrayList = Nothing, Optional ByRef RetErrStr As String = "") As Integer

		' The configured connection type decides which command class is created; the caller's
		' connection is used as given.
		Select Case CType(DBConnectionParameter(0), DBConnectionParameterData).Type
			Case EnumConnectionType.SQLServer
				Dim dc As IDbCommand = Nothing
				Try
					dc = New SqlCommand
					Dim dcp As New SqlParameter
					' The timeout is in seconds, so a statement may run for ten minutes before the
					' command gives up.
					dc.CommandTimeout = 600
					dc.CommandType = CommandType.Text
					dc.CommandText = CommandString
					dc.Connection = DBConnection

					' ParameterList entries are added before ConstraintList entries. This order
					' matters wherever placeholders are matched by position, as with OLE DB '?'
					' markers.
					If ParameterList IsNot Nothing Then
						For Each CurrDBParameter As IDataParameter In ParameterList
							If InsertBrackets = True Then
								' This renames the caller's own parameter object. MakeBrackets
								' leaves an already bracketed name unchanged, so repeated calls
								' with the same list keep '[Id]' as '[Id]'.
								CurrDBParameter.ParameterName = MakeBrackets(CurrDBParameter.ParameterName)
							End If
							dc.Parameters.Add(CurrDBParameter)
						Next
					End If

					If ConstraintList IsNot Nothing Then
						For Each CurrDBParameter As IDataParameter In ConstraintList
							If InsertBrackets = True Then
								CurrDBParameter.ParameterName = MakeBrackets(CurrDBParameter.ParameterName)
							End If
							dc.Parameters.Add(CurrDBParameter)
						Next
					End If

					' The connection is opened only if it is closed, so a caller that keeps it
					' open across calls avoids reopening it.
					If DBConnection.State = ConnectionState.Closed Then DBConnection.Open()
					dc.ExecuteNonQuery()
					Return True
				Catch ex As Exception
					' Assigns rather than appends, unlike ExecuteNonQuery, so only the last error
					' text is kept.
					RetErrStr = ex.ToString
					Return False
				Finally
					' Runs on both success and failure. The command is always disposed, while the
					' connection is closed only when AutoCloseConnection is True.
					If AutoCloseConnection = True Then If DBConnection.State <> ConnectionState.Closed Then DBConnection.Close()
					If dc IsNot Nothing Then dc.Dispose()
				End Try
			' Repeats the SQL Server steps, using OLE DB command objects instead.
			Case EnumConnectionType.OLEDB
				Dim dc As IDbCommand = Nothing
				Try
					dc = New OleDbCommand
					Dim dcp As New OleDbParameter
					dc.CommandTimeout = 600
					dc.CommandType = CommandType.Text
					dc.CommandText = CommandString
					dc.Connection = DBConnection

					If ParameterList IsNot Nothing Then
						For Each CurrDBParameter As IDataParameter In ParameterList
							If InsertBrackets = True Then
								CurrDBParameter.ParameterName = MakeBrackets(CurrDBParameter.ParameterName)
							End If
							dc.Parameters.Add(CurrDBParameter)
						Next
					End If

					If ConstraintList IsNot Nothing Then
						For Each CurrDBParameter As IDataParameter In ConstraintList
							If InsertBrackets = True Then
								CurrDBParameter.ParameterName = MakeBrackets(CurrDBParameter.ParameterName)
							End If
							dc.Parameters.Add(CurrDBParameter)
						Next
					End If

					If DBConnection.State = ConnectionState.Closed Then DBConnection.Open()
					dc.ExecuteNonQuery()
					Return True
				Catch ex As Exception
					RetErrStr = ex.ToString
					Return False
				Finally
					If AutoCloseConnection = True Then If DBConnection.State <> ConnectionState.Closed Then DBConnection.Close()
					If dc IsNot Nothing Then dc.Dispose()
				End Try
		End Select
	End Function

	''' <summary>
	''' Summary:
	'''    Executes a Transact-SQL statement against the SQL Connection; returns True (-1) on success, otherwise False (0). OLEDB Not Support
	''' </summary>
	Public Shared Function ExecuteSQL(ByRef sc As SqlClient.SqlConnection, CommandString As String, Optional ParameterList As ArrayList = Nothing, Optional InsertBrackets As Boolean = False, Optional AutoCloseConnection As Boolean = True, Optional ConstraintList As ArrayList = Nothing, Optional ByRef RetErrStr As String = "") As Integer

		' Follows the same steps as the SQL Server branch of the IDbConnection overload, but it
		' never consults DBConnectionParameter.
		Dim dc As IDbCommand = Nothing
		Try
			dc = New SqlCommand
			Dim dcp As New SqlParameter
			dc.CommandTimeout = 600
			dc.CommandType = CommandType.Text
			dc.CommandText = CommandString
			dc.Connection = sc

			If ParameterList IsNot Nothing Then
				For Each CurrDBParameter As IDataParameter In ParameterList
					If InsertBrackets = True Then
						CurrDBParameter.ParameterName = MakeBrackets(CurrDBParameter.ParameterName)
					End If
					dc.Parameters.Add(CurrDBParameter)
				Next
			End If

			If ConstraintList IsNot Nothing Then
				For Each CurrDBParameter As IDataParameter In ConstraintList
					If InsertBrackets = True Then
						CurrDBParameter.ParameterName = MakeBrackets(CurrDBParameter.ParameterName)
					End If
					dc.Parameters.Add(CurrDBParameter)
				Next
			End If

			If sc.State = ConnectionState.Closed Then sc.Open()
			dc.ExecuteNonQuery()
			Return True
		Catch ex As Exception
			RetErrStr = ex.ToString
			Return False
		Finally
			' The caller's connection is closed only when AutoCloseConnection is True; the command
			' is disposed on every path.
			If AutoCloseConnection = True Then If sc.State <> ConnectionState.Closed Then sc.Close()
			If dc IsNot Nothing Then dc.Dispose()
		End Try
	End Function

	Private Shared Function MakeBrackets(ParameterName As String) As String
		Try
			If String.IsNullOrEmpty(ParameterName) Then Return ParameterName
			ParameterName = ParameterName.Trim
			If ParameterName.StartsWith("[") = False Then ParameterName = "[" & ParameterName
			If ParameterName.EndsWith("]") = False Then ParameterName &= "]"
			Return ParameterName
		Catch ex As Exception
			Return ParameterName
		End Try
	End Function
	''' <summary>
	''' Holds the SQL fragments that Parameter builds from one parameter list. For entries A and B
	''' these are ParameterList 'A, B', ValueList '?,?', SetList 'SET A=?, B=?' and WhereList 'WHERE
	''' A=? AND B=?'. The Real variants hold literal values where the others hold '?'.
	''' </summary>
	Public Structure ParameterList
		Dim ParameterList As String
		Dim ValueList As String
		Dim SetList As String
		Dim WhereList As String
		Dim RealValueList As String
		Dim RealWhereList As String
	End Structure

	''' <summary>
	''' Summary:
	'''    Creates from a DBParameters-ArrayList an Parameter List for SQL Commands
	''' </summary>
	Public Shared Function Parameter(ByRef DBArrayList As ArrayList, Optional InsertBrackets As Boolean = False, Optional IndexStart As Integer = -1, Optional IndexEnd As Integer = -1) As ParameterList
		Try
			Dim Curri As IDataParameter
			Dim Temp As Integer

			Dim x As Integer = 0
			Dim y As Integer = DBArrayList.Count - 1

			' A negative IndexStart or IndexEnd stands for the list's own start or end.
			If IndexStart >= 0 Then x = IndexStart
			If IndexEnd >= 0 Then y = IndexEnd

			' Indexes past the end are clamped to the last item, and a reversed range is swapped.
			' With 4 items, IndexStart 5 and IndexEnd 2 become x 3 and y 2, and then x 2 and y 3.
			If x > DBArrayList.Count - 1 Then x = DBArrayList.Count - 1
			If y > DBArrayList.Count - 1 Then y = DBArrayList.Count - 1

			If x > y Then
				Temp = y
				y = x
				x = Temp
			End If


			' Every field starts empty so the appends in the loop build from nothing.
			Parameter.ParameterList = String.Empty
			Parameter.ValueList = String.Empty
			Parameter.SetList = String.Empty
			Parameter.WhereList = String.Empty
			Parameter.RealValueList = String.Empty
			Parameter.RealWhereList = String.Empty

			' For an empty list, x and y both end at -1. Reading item -1 throws, and the catch
			' then returns a structure whose fields are all Nothing.
			For i As Integer = x To y
				Curri = DBArrayList(i)

				' Both connection types build the same text. Each item adds ', name' to
				' ParameterList, ',?' to ValueList, one SET assignment, one WHERE condition and
				' its literal value.
				Select Case CType(DBConnectionParameter(0), DBConnectionParameterData).Type
					Case EnumConnectionType.SQLServer
						Parameter.ValueList &= ",?"
						If InsertBrackets = True Then
							Parameter.ParameterList &= ", " & MakeBrackets(Curri.ParameterName)
							' This tests x, the first index of the range, so that item gets the
							' SET and WHERE keywords.
							If i = x Then
								Parameter.SetList &= "SET " & MakeBrackets(Curri.ParameterName) & "=?"
								Parameter.WhereList &= "WHERE " & MakeBrackets(Curri.ParameterName) & "=?"
								Parameter.RealWhereList &= "WHERE " & MakeBrackets(Curri.ParameterName) & "=" & MakeRealValue(Curri)
							Else
								Parameter.SetList &= ", " & MakeBrackets(Curri.ParameterName) & "=?"
								Parameter.WhereList &= " AND " & MakeBrackets(Curri.ParameterName) & "=?"
								Parameter.RealWhereList &= " AND " & MakeBrackets(Curri.ParameterName) & "=" & MakeRealValue(Curri)
							End If
						Else
							Parameter.ParameterList &= ", " & Curri.ParameterName
							If i = x Then
								Parameter.SetList &= "SET " & Curri.ParameterName & "=?"
								Parameter.WhereList &= "WHERE " & Curri.ParameterName & "=?"
								Parameter.RealWhereList &= "WHERE " & Curri.ParameterName & "=" & MakeRealValue(Curri)
							Else
								Parameter.SetList &= ", " & Curri.ParameterName & "=?"
								Parameter.WhereList &= " AND " & Curri.ParameterName & "=?"
								Parameter.RealWhereList &= " AND " & Curri.ParameterName & "=" & MakeRealValue(Curri)
							End If
						End If
						' Literal values come from MakeRealValue. For example, the string O'Neil
						' becomes 'O''Neil' and a null value becomes NULL.
						Parameter.RealValueList &= "," & MakeRealValue(Curri)

					Case EnumConnectionType.OLEDB
						Parameter.ValueList &= ",?"
						If InsertBrackets = True Then
							Parameter.ParameterList &= ", " & MakeBrackets(Curri.ParameterName)
							If i = x Then
								Parameter.SetList &= "SET " & MakeBrackets(Curri.ParameterName) & "=?"
								Parameter.WhereList &= "WHERE " & MakeBrackets(Curri.ParameterName) & "=?"
								Parameter.RealWhereList &= "WHERE " & MakeBrackets(Curri.ParameterName) & "=" & MakeRealValue(Curri)
							Else
								Parameter.SetList &= ", " & MakeBrackets(Curri.ParameterName) & "=?"
								Parameter.WhereList &= " AND " & MakeBrackets(Curri.ParameterName) & "=?"
								Parameter.RealWhereList &= " AND " & MakeBrackets(Curri.ParameterName) & "=" & MakeRealValue(Curri)
							End If
						Else
							Parameter.ParameterList &= ", " & Curri.ParameterName
							If i = x Then
								Parameter.SetList &= "SET " & Curri.ParameterName & "=?"
								Parameter.WhereList &= "WHERE " & Curri.ParameterName & "=?"
								Parameter.RealWhereList &= "WHERE " & Curri.ParameterName & "=" & MakeRealValue(Curri)
							Else
								Parameter.SetList &= ", " & Curri.ParameterName & "=?"
								Parameter.WhereList &= " AND " & Curri.ParameterName & "=?"
								Parameter.RealWhereList &= " AND " & Curri.ParameterName & "=" & MakeRealValue(Curri)
							End If
						End If
						Parameter.RealValueList &= "," & MakeRealValue(Curri)


				End Select
			Next


			' Each fragment was built with a leading separator, which is cut here: ', A, B' loses
			' its first two characters and ',?,?' loses its first one. The Length checks leave an
			' empty list empty.
			If Parameter.ParameterList.Length > 2 Then
				' The '@' and ':' prefixes are removed from the column names, so '@Id' and ':Id'
				' both become Id. Brackets added by MakeBrackets remain, so '[@Id]' becomes
				' '[Id]'.
				Parameter.ParameterList = Parameter.ParameterList.Replace("@", String.Empty)
				Parameter.ParameterList = Parameter.ParameterList.Replace(":", String.Empty)
				Parameter.ParameterList = Parameter.ParameterList.Substring(2)
			End If
			If Parameter.ValueList.Length > 1 Then Parameter.ValueList = Parameter.ValueList.Substring(1)
			If Parameter.RealValueList.Length > 1 Then Parameter.RealValueList = Parameter.RealValueList.Substring(1)

			' WHERE and SET keep their leading keyword and lose only the prefixes: 'WHERE @A=? AND
			' @B=?' becomes 'WHERE A=? AND B=?'.
			Parameter.WhereList = Parameter.WhereList.Replace("@", String.Empty)
			Parameter.SetList = Parameter.SetList.Replace("@", String.Empty)
			Parameter.WhereList = Parameter.WhereList.Replace(":", String.Empty)
			Parameter.SetList = Parameter.SetList.Replace(":", String.Empty)
			Parameter.RealWhereList = Parameter.RealWhereList.Replace("@", String.Empty)

		Catch ex As Exception
			' Setting the structure to Nothing resets every field to Nothing, and callers receive
			' that as the failure result.
			Parameter = Nothing
		End Try
	End Function

	''' <summary>
	''' Summary:
	'''    Makes from an IDataParameter a new String; Doesen´t work with Blobs!!!
	''' </summary>
	Private Shared Function MakeRealValue(DBParameterItem As IDataParameter) As String
		Try
			' Nothing and DBNull.Value give NULL.
			If DBParameterItem.Value IsNot Nothing AndAlso Not IsDBNull(DBParameterItem.Value) Then
				' The declared DbType, not the runtime type of Value, chooses the format.
				Select Case DBParameterItem.DbType
					Case DbType.AnsiString, DbType.AnsiStringFixedLength, DbType.String, DbType.StringFixedLength
						' Text is quoted with any embedded quotes doubled, so O'Neil becomes
						' 'O''Neil'.
						Return "'" & NINS(DBParameterItem.Value).Replace("'", "''") & "'"
					Case DbType.Boolean
						Return NINS(DBParameterItem.Value)
					Case DbType.Byte, DbType.Currency, DbType.Decimal, DbType.Double, DbType.Int16, DbType.Int32, DbType.Int64, DbType.SByte, DbType.Single, DbType.UInt16, DbType.UInt32, DbType.VarNumeric
						' Commas become dots, so a value rendered as 3,5 under a comma-decimal
						' culture is written as 3.5.
						Return NIND(DBParameterItem.Value).ToString.Replace(",", ".")
					Case DbType.Date, DbType.DateTime, DbType.Time
						' Dates are formatted by DBDate with the SQL Server type, whichever
						' connection type is configured.
						Return DBDate(NINT(DBParameterItem.Value), EnumConnectionType.SQLServer)
					Case Else
						Return NINS(DBParameterItem.Value)
				End Select
			Else
				Return "NULL"
			End If
		Catch ex As Exception
			' A conversion failure yields a bare '?' in place of the literal.
			Return "?"
		End Try
	End Function

	''' <summary>
	''' Summary:
	'''    Executes the query, and returns the first column of the first row in the result set returned by the query as a string from the connected database. Additional columns or rows are ignored.
	''' Parameters:
	'''    sc => Database connection
	'''    Query => SQL-Query
	''' </summary>
	Public Shared Function ExecuteScalar(ByRef sc As SqlClient.SqlConnection, Query As String, Optional AutoCloseConnection As Boolean = True) As String
		' Returns '' when the query gives no row or a NULL, and Nothing after an error, so callers
		' can tell the two apart. A numeric result of 42 comes back as '42'.
		Try
			Dim ReturnResult As Object = Nothing
			Try
				Dim cm As New SqlCommand(Query, sc)
				cm.CommandText = Query
				If sc.State = ConnectionState.Closed Then sc.Open()
				ReturnResult = cm.ExecuteScalar
				If IsNothing(ReturnResult) Then Return ""
				If IsDBNull(ReturnResult) Then Return ""
				Return CStr(ReturnResult)
			Catch ex As Exception
				WriteErrorLog(ex)
				Return Nothing
			Finally
				' When AutoCloseConnection is True, this also closes a connection the caller had
				' opened beforehand.
				If AutoCloseConnection = True Then sc.Close()
			End Try
		Catch ex As Exception
			WriteErrorLog(ex)
			Return Nothing
		End Try
	End Function

	''' <summary>
	''' Summary:
	'''    Executes the query, and returns the first column of the first row in the result set returned by the query as a string from the connected database. Additional columns or rows are ignored.
	''' Parameters:
	'''    Query => SQL-Query
	''' </summary>
	Public Shared Function ExecuteScalar(ByVal Query As String, Optional AutoCloseConnection As Boolean = True) As String
		' A connection is built from the configured entry for this call only and closed in
		' Finally. Only SQL Server is handled; any other type returns '' without running the
		' query.
		Try

			Dim ReturnResult As Object = Nothing
			Dim sc As SqlClient.SqlConnection = Nothing

			Dim conInfo As DBConnectionParameterData
			conInfo = CType(DBConnectionParameter(0), DBConnectionParameterData)

			Select Case conInfo.Type
				Case EnumConnectionType.SQLServer
					Try
						Dim ConnectionString As String
						If conInfo.Password.Length > 0 Then
							ConnectionString = "Server=" & conInfo.Server & ";database= " & conInfo.Database & " ;User ID =" & conInfo.User & ";Pwd=" & conInfo.Password & ";Application Name=" & My.Application.Info.AssemblyName
						Else
							ConnectionString = "Server=" & conInfo.Server & ";database= " & conInfo.Database & " ;User ID =" & conInfo.User & ";Application Name=" & My.Application.Info.AssemblyName
						End If
						sc = New SqlClient.SqlConnection(ConnectionString)
						Dim cm As New SqlCommand(Query, sc)
						cm.CommandText = Query
						If sc.State = ConnectionState.Closed Then sc.Open()
						ReturnResult = cm.ExecuteScalar
						If IsNothing(ReturnResult) Then Return ""
						If IsDBNull(ReturnResult) Then Return ""
						Return CStr(ReturnResult)
					Catch ex As Exception
						WriteErrorLog(ex)
						Return Nothing
					Finally
						If Not IsNothing(sc) Then sc.Close()
					End Try
			End Select
			Return ""
		Catch ex As Exception
			WriteErrorLog(ex)
			Return Nothing
		End Try
	End Function


	''' <summary>
	''' Summary:
	'''    Inserts the fields of dbf into the table and returns the first column of the first row of the result as a string (the new identity when AutoAddReturnString is set).
	''' Parameters:
	'''    dbf => Fields and values
	'''    TableName => Target table
	''' </summary>
	Public Shared Function ExecuteScalarBinary(dbf As DBFields, TableName As String, Optional AutoCloseConnection As Boolean = True, Optional AutoAddReturnString As Boolean = True) As String
		' A configured type other than SQL Server skips the insert and returns ''.
		Try
			Dim sc As SqlClient.SqlConnection = Nothing
			Dim conInfo As DBConnectionParameterData
			conInfo = CType(DBConnectionParameter(0), DBConnectionParameterData)
			Select Case conInfo.Type
				Case EnumConnectionType.SQLServer
					Try
						Dim ConnectionString As String
						If conInfo.Password.Length > 0 Then
							ConnectionString = "Server=" & conInfo.Server & ";database= " & conInfo.Database & " ;User ID =" & conInfo.User & ";Pwd=" & conInfo.Password & ";Application Name=" & My.Application.Info.AssemblyName
						Else
							ConnectionString = "Server=" & conInfo.Server & ";database= " & conInfo.Database & " ;User ID =" & conInfo.User & ";Application Name=" & My.Application.Info.AssemblyName
						End If
						sc = New SqlClient.SqlConnection(ConnectionString)
						' Each field is named twice, once as a column and once as a parameter.
						' Fields A and B give 'INSERT INTO T (A, B) VALUES (@A, @B)'. TableName
						' and the field names go into the text exactly as given.
						Dim Query As String = "INSERT INTO " & TableName & " ("
						For i As Integer = 0 To dbf.FieldArray.Count - 1
							If i < dbf.FieldArray.Count - 1 Then
								Query &= dbf.FieldArray(i).FieldName & ", "
							Else
								Query &= dbf.FieldArray(i).FieldName
							End If
						Next
						Query &= ") VALUES ("
						For i As Integer = 0 To dbf.FieldArray.Count - 1
							If i < dbf.FieldArray.Count - 1 Then
								Query &= "@" & dbf.FieldArray(i).FieldName & ", "
							Else
								Query &= "@" & dbf.FieldArray(i).FieldName
							End If
						Next
						Query &= ")"
						Dim cm As New SqlCommand(Query, sc)
						For i As Integer = 0 To dbf.FieldArray.Count - 1
							' AddWithValue infers each parameter's SQL type from the .NET type of
							' FieldValue, so binary values are sent as parameters rather than
							' written into the SQL text.
							cm.Parameters.AddWithValue("@" & dbf.FieldArray(i).FieldName, dbf.FieldArray(i).FieldValue)
						Next
						If AutoAddReturnString = True Then
							' SCOPE_IDENTITY() gives the identity made by the INSERT in this same
							' batch, as a decimal, so an identity of 42 comes back as "42". On a
							' table without an identity column it yields DBNull, and the method
							' returns "" for the inserted row.
							cm.CommandText &= "; SELECT SCOPE_IDENTITY()"
						End If
						If sc.State = ConnectionState.Closed Then sc.Open()
						Dim Result As Object = cm.ExecuteScalar
						' DBNull means no identity value was produced. Any other result is
						' converted with CStr.
						If IsDBNull(Result) Then Return ""
						Return CStr(Result)
					Catch ex As Exception
						WriteErrorLog(ex)
						Return Nothing
					Finally
						' The connection is local to this call and is closed here on every path.
						If Not IsNothing(sc) Then sc.Close()
					End Try
			End Select
			Return ""
		Catch ex As Exception
			WriteErrorLog(ex)
			Return Nothing
		End Try
	End Function


	''' <summary>
	''' Summary:
	'''    Inserts the fields of dbf into the table over the given connection and returns the first column of the first row of the result as a string (the new identity when AutoAddReturnString is set).
	''' Parameters:
	'''    sc => Database connection
	'''    dbf => Fields and values
	'''    TableName => Target table
	''' </summary>
	Public Shared Function ExecuteScalarBinary(ByRef sc As SqlClient.SqlConnection, dbf As DBFields, TableName As String, Optional AutoCloseConnection As Boolean = True, Optional AutoAddReturnString As Boolean = True) As String
		' Builds the same statement as the overload above, but over the caller's connection. That
		' connection is opened only if it is closed, and closed afterward only when
		' AutoCloseConnection is True.
		Try
			Try
				Dim Query As String = "INSERT INTO " & TableName & " ("
				For i As Integer = 0 To dbf.FieldArray.Count - 1
					If i < dbf.FieldArray.Count - 1 Then
						Query &= dbf.FieldArray(i).FieldName & ", "
					Else
						Query &= dbf.FieldArray(i).FieldName
					End If
				Next
				Query &= ") VALUES ("
				For i As Integer = 0 To dbf.FieldArray.Count - 1
					If i < dbf.FieldArray.Count - 1 Then
						Query &= "@" & dbf.FieldArray(i).FieldName & ", "
					Else
						Query &= "@" & dbf.FieldArray(i).FieldName
					End If
				Next
				Query &= ")"
				Dim cm As New SqlCommand(Query, sc)
				For i As Integer = 0 To dbf.FieldArray.Count - 1
					cm.Parameters.AddWithValue("@" & dbf.FieldArray(i).FieldName, dbf.FieldArray(i).FieldValue)
				Next
				If AutoAddReturnString = True Then
					cm.CommandText &= "; SELECT SCOPE_IDENTITY()"
				End If
				If sc.State = ConnectionState.Closed Then sc.Open()
				' A DBNull result makes CStr throw here. A table without an identity column
				' therefore leads to a logged error and Nothing, rather than ''.
				Return CStr(cm.ExecuteScalar)
			Catch ex As Exception
				WriteErrorLog(ex)
				Return Nothing
			Finally
				If AutoCloseConnection = True And Not IsNothing(sc) Then sc.Close()
			End Try
		Catch ex As Exception
			WriteErrorLog(ex)
			Return Nothing
		End Try
	End Function
End Class
