Imports System.Data.SqlClient

''' <summary>
''' With the class you can execute a number of sql statements as a transaction. 
''' This means that everything that is successful or nothing from the sql 
''' statements will be executed
''' </summary>
Public Class Transaction
	''' <summary>
	''' Connection used only by ExecuteSqlTransaction. Each call replaces it with a new connection
	''' and closes it in Finally.
	''' </summary>
	Private Shared cn As SqlConnection

	''' <summary>
	''' Executes a lot of querie strings as one transaction
	''' </summary>
	''' <param name="DBConnection">Database object variable</param>
	''' <param name="QueryStrings">Querie strings list</param>
	''' <param name="RetErr">Error handling</param>
	Public Shared Function ExecuteTransaction(ByRef DBConnection As OleDb.OleDbConnection, ByRef QueryStrings As List(Of String), _
											  Optional ByRef RetErr As Exception = Nothing) As Boolean

		' Runs every statement through one command enlisted in a single transaction on the
		' caller's connection, which is opened if closed but never closed here. Commit happens
		' only after the last statement succeeds, and any failure rolls back all earlier ones and
		' returns the exception in RetErr. An empty list commits an empty transaction and returns
		' True.
		Try
			Dim cmd As OleDb.OleDbCommand = New OleDb.OleDbCommand
			Dim trx As OleDb.OleDbTransaction = Nothing

			Try
				cmd.Connection = DBConnection
				If DBConnection.State = ConnectionState.Closed Then DBConnection.Open()
				trx = DBConnection.BeginTransaction
				cmd.Connection = DBConnection
				cmd.Transaction = trx
				' Allows 600 seconds per statement, replacing the provider's default timeout.
				cmd.CommandTimeout = 600

				For Each SqlStr As String In QueryStrings
					cmd.CommandText = SqlStr
					cmd.ExecuteNonQuery()
				Next
				trx.Commit()
				Return True
			Catch ex As Exception
				RetErr = ex
				' trx is still Nothing when opening the connection or BeginTransaction fails, so
				' there is nothing to roll back.
				If trx IsNot Nothing Then trx.Rollback()
				Return False
			End Try

		Catch ex As Exception
			RetErr = ex
			Return False
		End Try

	End Function
	''' <summary>
	''' Same sequence as the overload above, but on the shared Universal4.Database.DB connection,
	''' which is left open afterwards.
	''' </summary>
	Public Shared Function ExecuteTransaction(ByRef QueryStrings As List(Of String), _
											  Optional ByRef RetErr As Exception = Nothing) As Boolean

		Try
			Dim cmd As OleDb.OleDbCommand = New OleDb.OleDbCommand
			Dim trx As OleDb.OleDbTransaction = Nothing

			Try
				cmd.Connection = Universal4.Database.DB
				If Universal4.Database.DB.State = ConnectionState.Closed Then Universal4.Database.DB.Open()
				trx = Universal4.Database.DB.BeginTransaction
				cmd.Connection = Universal4.Database.DB
				cmd.Transaction = trx
				cmd.CommandTimeout = 600

				For Each SqlStr As String In QueryStrings
					cmd.CommandText = SqlStr
					cmd.ExecuteNonQuery()
				Next
				trx.Commit()
				Return True
			Catch ex As Exception
				RetErr = ex
				If trx IsNot Nothing Then trx.Rollback()
				Return False
			End Try

		Catch ex As Exception
			RetErr = ex
			Return False
		End Try

	End Function

	''' <summary>
	''' Builds its own SQL Server connection from DBConnectionParameter(0), runs each statement with
	''' a new command in a named transaction, and closes the connection in Finally. Any other
	''' configured Type returns False without setting RetErr.
	''' </summary>
	Public Shared Function ExecuteSqlTransaction(ByRef QueryStrings As List(Of String), Optional ByRef RetErr As Exception = Nothing) As Boolean

		Try

			Dim ConParam As Universal4.Database.DBConnectionParameterData
			Dim ConnectionString As String
			Dim SqlStr As String = ""
			Dim trx As SqlTransaction = Nothing

			ConParam = CType(Universal4.Database.DBConnectionParameter(0), Universal4.Database.DBConnectionParameterData)

			Select Case ConParam.Type
				Case Universal4.Database.EnumConnectionType.MsSql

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

					cn = New SqlConnection(ConnectionString)
					' Opening happens before the inner Try, so a failed open reaches the outer
					' Catch, which sets RetErr without touching the transaction.
					If cn.State = ConnectionState.Closed Then cn.Open()
					trx = cn.BeginTransaction("SELDARIO_Database_Transaction")
					Try
						For Each SqlStr In QueryStrings
							' No CommandTimeout is set here, so SqlCommand's default of 30 seconds
							' applies, unlike the 600 seconds of the OleDb variants.
							Dim cmd As SqlCommand = New SqlCommand
							cmd.Connection = cn
							cmd.Transaction = trx
							cmd.CommandText = SqlStr
							cmd.ExecuteNonQuery()
						Next
						trx.Commit()
						Return True
					Catch ex As Exception
						RetErr = ex
						trx.Rollback()
						Return False
					Finally
						cn.Close()
					End Try
				Case Else
					Return False
			End Select
		Catch ex As Exception
			RetErr = ex
			Return False
		End Try

	End Function


End Class
