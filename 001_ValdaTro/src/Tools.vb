' Provides shared helpers that run SQL Server maintenance: a full database backup to a disk file,
' and shrinking a log file with DBCC SHRINKFILE. Each operation comes in overloads that either
' build a connection string from the first entry of DBConnectionParameter or use a connection the
' caller passes in. The shrink methods send the file identifier through AddShrinkFileParameter,
' and the LogAbschneidenDB variants first look up the log file name in sys.master_files. Failures
' are caught, reported as False, and for most overloads written to RetErrStr.
Imports System.Data.SqlClient
Imports Universal4.Database
Public Class Tools

	''' <summary>
	''' Holds the most recent connection opened by the overloads that build their own connection
	''' string; each such call replaces it with a new SqlConnection.
	''' </summary>
	Private Shared cn As SqlConnection

	''' <summary>
	''' Builds a connection string from the configured server, database and user, then backs up
	''' DBName to Filepath; returns True on success, otherwise False with the exception text in
	''' RetErrStr.
	''' </summary>
	Public Shared Function Backup(DBName As String, Filepath As String, Optional ByRef RetErrStr As String = "") As Boolean
		Try
			Dim SQLString As String = ""
			Dim sDBParam = DBConnectionParameter(0)
			Dim ConnString As String
			Dim DBParam As Universal4.Database.DBConnectionParameterData = If(sDBParam Is Nothing, Nothing, DirectCast(sDBParam, Universal4.Database.DBConnectionParameterData))
			' The Pwd key is added only for a non-empty password, so an empty password yields a
			' string with no Pwd entry at all.
			If DBParam.Password.Length > 0 Then
				ConnString = "Server=" & DBParam.Server & ";database= " & DBParam.Database & " ;User ID =" & DBParam.User & ";Pwd=" & DBParam.Password & ";Application Name=" & My.Application.Info.AssemblyName
			Else
				ConnString = "Server=" & DBParam.Server & ";database= " & DBParam.Database & " ;User ID =" & DBParam.User & ";Application Name=" & My.Application.Info.AssemblyName
			End If
			' INIT overwrites existing backup sets in the target file, SKIP bypasses the
			' expiration check, and STATS = 10 reports progress every 10 percent.
			SQLString = "BACKUP DATABASE @DBName TO DISK = @Filepath" &
				" WITH NOFORMAT, INIT, SKIP, NOREWIND, NOUNLOAD, STATS = 10"
			cn = New SqlConnection(ConnString)
			If cn.State = ConnectionState.Closed Then cn.Open()
			' 600 seconds gives the backup up to ten minutes before the command times out.
			Dim sqlcmd As New SqlCommand(SQLString, cn) With {.CommandTimeout = 600}
			sqlcmd.Parameters.AddWithValue("@DBName", DBName)
			sqlcmd.Parameters.AddWithValue("@Filepath", Filepath)
			sqlcmd.ExecuteNonQuery()
			Return True
		Catch ex As Exception
			RetErrStr = ex.ToString
			Return False
		End Try
	End Function

	''' <summary>
	''' Backs up over a caller-supplied connection, opening it if closed; AutoCloseConnection
	''' decides whether it is closed afterwards.
	''' </summary>
	Public Shared Function Backup(ByRef DBConnection As IDbConnection, DBName As String, Filepath As String,
			Optional ByVal AutoCloseConnection As Boolean = True,
			Optional ByRef RetErrStr As String = "") As Boolean
		Try
			Dim SQLString As String = ""
			Dim sDBParam = DBConnectionParameter(0)
			Dim DBParam As Universal4.Database.DBConnectionParameterData = If(sDBParam Is Nothing, Nothing, DirectCast(sDBParam, Universal4.Database.DBConnectionParameterData))
			SQLString = "BACKUP DATABASE @DBName TO DISK = @Filepath" &
				" WITH NOFORMAT, INIT, SKIP, NOREWIND, NOUNLOAD, STATS = 10"
			Dim cmdSQL As New SqlCommand
			Dim prmSQL As New SqlParameter
			With cmdSQL
				.CommandTimeout = 600
				.CommandType = CommandType.Text

				.CommandText = SQLString
				.Parameters.AddWithValue("@DBName", DBName)
				.Parameters.AddWithValue("@Filepath", Filepath)
				' SqlCommand.Connection is typed SqlConnection, so the IDbConnection must be a
				' SqlConnection at run time; any other type throws here and the method returns
				' False.
				.Connection = DBConnection
				If (DBConnection.State = ConnectionState.Closed) Then DBConnection.Open()
				.ExecuteNonQuery()
			End With
			Return True
		Catch ex As Exception
			RetErrStr = ex.ToString
			Return False
		Finally
			' Runs on success and on failure, so with AutoCloseConnection left True the connection
			' ends closed even after an error.
			If AutoCloseConnection AndAlso (DBConnection.State <> ConnectionState.Closed) Then DBConnection.Close()
		End Try
	End Function

	''' <summary>
	''' Same backup over a SqlConnection, but the connection is always closed in the Finally block,
	''' whether or not the backup succeeded.
	''' </summary>
	Public Shared Function Backup(ByRef DBConnection As SqlConnection, DBName As String, Filepath As String,
			Optional ByRef RetErrStr As String = "") As Boolean
		Try
			Dim SQLString As String = ""
			SQLString = "BACKUP DATABASE @DBName TO DISK = @Filepath" &
				" WITH NOFORMAT, INIT, SKIP, NOREWIND, NOUNLOAD, STATS = 10"
			Dim cmdSQL As New SqlCommand
			Dim prmSQL As New SqlParameter
			With cmdSQL
				.CommandTimeout = 600
				.CommandType = CommandType.Text

				.CommandText = SQLString
				.Parameters.AddWithValue("@DBName", DBName)
				.Parameters.AddWithValue("@Filepath", Filepath)
				.Connection = DBConnection
				If (DBConnection.State = ConnectionState.Closed) Then DBConnection.Open()
				.ExecuteNonQuery()
			End With
			Return True
		Catch ex As Exception
			RetErrStr = ex.ToString
			Return False
		Finally
			If DBConnection.State <> ConnectionState.Closed Then DBConnection.Close()
		End Try
	End Function

	''' <summary>
	''' Shrinks the named log file on a connection built from the configured parameters; an
	''' exception is swallowed and the function ends with its default result, False.
	''' </summary>
	Public Shared Function LogAbschneiden(LogName As String) As Boolean
		Try
			Dim SQLString As String = ""
			Dim sDBParam = DBConnectionParameter(0)
			Dim ConnString As String
			Dim DBParam As Universal4.Database.DBConnectionParameterData = If(sDBParam Is Nothing, Nothing, DirectCast(sDBParam, Universal4.Database.DBConnectionParameterData))
			If DBParam.Password.Length > 0 Then
				ConnString = "Server=" & DBParam.Server & ";database= " & DBParam.Database & " ;User ID =" & DBParam.User & ";Pwd=" & DBParam.Password & ";Application Name=" & My.Application.Info.AssemblyName
			Else
				ConnString = "Server=" & DBParam.Server & ";database= " & DBParam.Database & " ;User ID =" & DBParam.User & ";Application Name=" & My.Application.Info.AssemblyName
			End If
			' The second argument is the target size in megabytes, so the file is shrunk towards 1
			' MB.
			SQLString = "DBCC SHRINKFILE (@LogName, 1)"
			cn = New SqlConnection(ConnString)
			If cn.State = ConnectionState.Closed Then cn.Open()
			Dim sqlcmd As New SqlCommand(SQLString, cn)
			' LogName may be a file name or a numeric file id; the helper picks the parameter
			' type.
			AddShrinkFileParameter(sqlcmd, LogName)
			sqlcmd.ExecuteNonQuery()
			Return True
		Catch ex As Exception

		End Try
	End Function

	Public Shared Function LogAbschneiden(ByRef DBConnection As IDbConnection, LogName As String, Optional ByRef RetErrStr As String = "") As Boolean
		Try
			Dim SQLString As String = ""
			Dim sDBParam = DBConnectionParameter(0)
			Dim DBParam As Universal4.Database.DBConnectionParameterData = If(sDBParam Is Nothing, Nothing, DirectCast(sDBParam, Universal4.Database.DBConnectionParameterData))
			If DBParam.Password.Length > 0 Then
				SQLString = "Server=" & DBParam.Server & ";database= " & DBParam.Database & " ;User ID =" & DBParam.User & ";Pwd=" & DBParam.Password & ";Application Name=" & My.Application.Info.AssemblyName
			Else
				SQLString = "Server=" & DBParam.Server & ";database= " & DBParam.Database & " ;User ID =" & DBParam.User & ";Application Name=" & My.Application.Info.AssemblyName
			End If
			SQLString = "DBCC SHRINKFILE (@LogName, 1)"

			Dim cmdSQL As New SqlCommand
			Dim prmSQL As New SqlParameter
			With cmdSQL
				.CommandTimeout = 600
				.CommandType = CommandType.Text

				.CommandText = SQLString
				' Shrinks over the caller's connection, which is opened if closed and not closed
				' afterwards.
				AddShrinkFileParameter(cmdSQL, LogName)
				.Connection = DBConnection
				If (DBConnection.State = ConnectionState.Closed) Then DBConnection.Open()
				.ExecuteNonQuery()
			End With
			Return True
		Catch ex As Exception
			' Execution leaves the Catch without a Return, so the result is the default False
			' after RetErrStr is set.
			RetErrStr = ex.ToString
		End Try
	End Function

	''' <summary>
	''' Finds and shrinks the log file of DBName; returns False when no log file is found or any
	''' step throws.
	''' </summary>
	Public Shared Function LogAbschneidenDB(DBName As String) As Boolean
		Try
			Dim SQLString As String = ""
			Dim LogName As String = ""
			Dim dt As New DataTable
			Dim sDBParam = DBConnectionParameter(0)
			Dim DBParam As Universal4.Database.DBConnectionParameterData = If(sDBParam Is Nothing, Nothing, DirectCast(sDBParam, Universal4.Database.DBConnectionParameterData))
			If DBParam.Password.Length > 0 Then
				' The connection targets DBName instead of the configured database, which makes
				' db_id() in the query below resolve to DBName.
				SQLString = "Server=" & DBParam.Server & ";database= " & DBName & " ;User ID =" & DBParam.User & ";Pwd=" & DBParam.Password & ";Application Name=" & My.Application.Info.AssemblyName
			Else
				SQLString = "Server=" & DBParam.Server & ";database= " & DBName & " ;User ID =" & DBParam.User & ";Application Name=" & My.Application.Info.AssemblyName
			End If
			cn = New SqlConnection(SQLString)
			If cn.State = ConnectionState.Closed Then cn.Open()
			' type = 1 selects log files, and db_id() limits the rows to the connection's current
			' database.
			SQLString = "SELECT name AS LogName FROM sys.master_files WHERE database_id = db_id() AND type = 1"
			ExecuteSelect.ExecuteSelectSQL(cn, dt, SQLString, False)
			If Not IsNothing(dt) Then
				If dt.Rows.Count > 0 Then
					' Only the first row is used, so a database with several log files has just
					' one of them shrunk.
					LogName = dt.Rows(0)("LogName")
				End If
			End If
			' An empty name means no row was returned, and the shrink is skipped.
			If LogName.Length = 0 Then Return False
			SQLString = "DBCC SHRINKFILE (@LogName, 1)"
			Dim sqlcmd As New SqlCommand(SQLString, cn)
			AddShrinkFileParameter(sqlcmd, LogName)
			sqlcmd.ExecuteNonQuery()
			Return True
		Catch ex As Exception
			Return False
		End Try
	End Function

	''' <summary>
	''' Looks up the log file through the caller's connection; db_id() therefore refers to that
	''' connection's current database, and the result depends on which database it is set to.
	''' </summary>
	Public Shared Function LogAbschneidenDB(ByRef DBConnection As IDbConnection, DBName As String, Optional ByRef RetErrStr As String = "") As Boolean
		Try
			Dim SQLString As String = ""
			Dim LogName As String = ""
			Dim dt As New DataTable
			Dim sDBParam = DBConnectionParameter(0)
			Dim DBParam As Universal4.Database.DBConnectionParameterData = If(sDBParam Is Nothing, Nothing, DirectCast(sDBParam, Universal4.Database.DBConnectionParameterData))
			If DBParam.Password.Length > 0 Then
				SQLString = "Server=" & DBParam.Server & ";database= " & DBParam.Database & " ;User ID =" & DBParam.User & ";Pwd=" & DBParam.Password & ";Application Name=" & My.Application.Info.AssemblyName
			Else
				SQLString = "Server=" & DBParam.Server & ";database= " & DBParam.Database & " ;User ID =" & DBParam.User & ";Application Name=" & My.Application.Info.AssemblyName
			End If
			SQLString = "SELECT name AS LogName FROM sys.master_files WHERE database_id = db_id() AND type = 1"
			ExecuteSelect.ExecuteSelectSQL(DBConnection, dt, SQLString, True)
			If Not IsNothing(dt) Then
				If dt.Rows.Count > 0 Then
					LogName = dt.Rows(0)("LogName")
				End If
			End If
			If LogName.Length = 0 Then Return False
			SQLString = "DBCC SHRINKFILE (@LogName, 1)"

			Dim cmdSQL As New SqlCommand
			Dim prmSQL As New SqlParameter
			With cmdSQL
				.CommandTimeout = 600
				.CommandType = CommandType.Text

				.CommandText = SQLString
				AddShrinkFileParameter(cmdSQL, LogName)
				.Connection = DBConnection
				' The connection is opened if the lookup left it closed and stays open after the
				' shrink.
				If (DBConnection.State = ConnectionState.Closed) Then DBConnection.Open()
				.ExecuteNonQuery()
			End With
			Return True
		Catch ex As Exception
			RetErrStr = ex.ToString
			Return False
		End Try
	End Function

	''' <summary>
	''' DBCC SHRINKFILE accepts a logical file name or a file id, so a LogName that parses as an
	''' integer is bound as Integer and anything else as a string.
	''' </summary>
	Private Shared Sub AddShrinkFileParameter(cmd As SqlCommand, LogName As String)
		Dim FileId As Integer
		' For example "2" is sent as file id 2, while "Sales_log" is sent unchanged as a name.
		If Integer.TryParse(LogName, FileId) Then
			cmd.Parameters.AddWithValue("@LogName", FileId)
		Else
			cmd.Parameters.AddWithValue("@LogName", LogName)
		End If
	End Sub
End Class
