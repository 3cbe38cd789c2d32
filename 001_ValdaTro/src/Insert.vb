''' <summary>
''' Turns DataTable rows or a single DataRow into literal INSERT statements and passes each one to
''' Execute.ExecuteNonQuery. Column captions supply both the SQL column list and the key for reading
''' each row value, so each Caption must match its ColumnName. Values are written as NULL, as quoted
''' text with doubled single quotes, as bare integers, or as doubles via Str. Errors are appended to
''' RetErrStr rather than thrown.
''' </summary>
Public Class Insert


#Region "Insert"

	Public Shared Sub InsertDT(ByRef dt As DataTable, TableName As String, Optional ByRef RetErrStr As String = "", Optional ByRef SqlAffectedRows As Integer = 0, Optional AutoCloseConnection As Boolean = True)


		Dim TerminalCommand = ""
		Dim AffectRows = 0
		SqlAffectedRows = AffectRows ''Keine Datensätz betroffen
		Try

			' One full statement is built per row, so n rows send n separate inserts, and the
			' column list is rebuilt for every row.
			For intRows = 0 To dt.Rows.Count - 1
				TerminalCommand = "INSERT INTO " & TableName & "("
				For Each column As DataColumn In dt.Columns
					TerminalCommand = TerminalCommand & column.Caption & ", "
				Next
				'Fügt Komma Leerzeichen ab und fügt Sqlbefehl an
				TerminalCommand = TerminalCommand.Substring(0, TerminalCommand.Length - 2)
				TerminalCommand = TerminalCommand & ") VALUES("

				For Each column As DataColumn In dt.Columns
					If IsDBNull(dt.Rows(intRows).Item(column.Caption)) Then
						TerminalCommand = TerminalCommand & "NULL"
					Else
						If column.DataType Is GetType(String) Then
							TerminalCommand = TerminalCommand & "'" & CStr(dt.Rows(intRows).Item(column.Caption)).Replace("'", "''") & "'"
						ElseIf column.DataType Is GetType(Integer) Then
							TerminalCommand = TerminalCommand & "" & dt.Rows(intRows).Item(column.Caption)
						ElseIf column.DataType Is GetType(Double) Then
							' Str always uses a period as decimal separator and puts a leading
							' space before non-negative numbers, hence Trim: 2.5 becomes "2.5"
							' whatever the culture.
							TerminalCommand = TerminalCommand & Str(CDbl(dt.Rows(intRows).Item(column.Caption))).Trim
						Else 'auf jeden fall String
							' Other types, such as Date or Decimal, go through CStr, so their text
							' follows the current culture.
							TerminalCommand = TerminalCommand & "'" & CStr(dt.Rows(intRows).Item(column.Caption)).Replace("'", "''") & "'"
						End If
					End If
					TerminalCommand = TerminalCommand & ", "
				Next

				TerminalCommand = TerminalCommand.Substring(0, TerminalCommand.Length - 2)
				TerminalCommand = TerminalCommand & ")"

				'Insert Satz in table
				Execute.ExecuteNonQuery(TerminalCommand, RetErrStr, 0, True)
				' Counts statements sent, not rows reported by ExecuteNonQuery, which receives 0
				' as its affected-rows argument. SqlAffectedRows is set only after the loop ends
				' without an exception.
				AffectRows = AffectRows + 1
			Next intRows
			SqlAffectedRows = AffectRows

		Catch ex As Exception
			RetErrStr = RetErrStr & ex.ToString
		End Try

	End Sub

	Public Shared Sub InsertDR(ByRef dr As DataRow, TableName As String, Optional ByRef RetErrStr As String = "", Optional ByRef SqlAffectedRows As Integer = 0, Optional AutoCloseConnection As Boolean = True)

		Dim TerminalCommand = ""
		Dim AffectRows = 0
		SqlAffectedRows = AffectRows ''Keine Datensätz betroffen

		Try
			TerminalCommand = "INSERT INTO " & TableName & "("
			For Each column As DataColumn In dr.Table.Columns
				TerminalCommand = TerminalCommand & column.Caption & ", "
			Next
			'Fügt Komma Leerzeichen ab und fügt Sqlbefehl an
			TerminalCommand = TerminalCommand.Substring(0, TerminalCommand.Length - 2)
			TerminalCommand = TerminalCommand & ") VALUES("

			For Each column As DataColumn In dr.Table.Columns
				If IsDBNull(dr.Item(column.Caption)) Then
					TerminalCommand = TerminalCommand & "NULL"
				Else
					If column.DataType Is GetType(String) Then
						TerminalCommand = TerminalCommand & "'" & CStr(dr.Item(column.Caption)).Replace("'", "''") & "'"
					ElseIf column.DataType Is GetType(Integer) Then
						TerminalCommand = TerminalCommand & "" & dr.Item(column.Caption)
					ElseIf column.DataType Is GetType(Double) Then
						TerminalCommand = TerminalCommand & Str(CDbl(dr.Item(column.Caption))).Trim
					Else 'auf jeden fall String
						TerminalCommand = TerminalCommand & "'" & CStr(dr.Item(column.Caption)).Replace("'", "''") & "'"
					End If
				End If
				TerminalCommand = TerminalCommand & ", "
			Next
			TerminalCommand = TerminalCommand.Substring(0, TerminalCommand.Length - 2)
			TerminalCommand = TerminalCommand & ")"
			' Here AffectRows is handed to ExecuteNonQuery, so SqlAffectedRows reports whatever
			' value that call leaves in it.
			Execute.ExecuteNonQuery(TerminalCommand, RetErrStr, AffectRows, True)
			SqlAffectedRows = AffectRows
		Catch ex As Exception
			RetErrStr = RetErrStr & ex.ToString
		End Try

	End Sub

#End Region

End Class
