' Stores files in a database table, reads them back, and builds CREATE TABLE or ALTER TABLE
' statements from a list of field definitions. DBFile keeps its table and column names in one
' DBStruct, which the constructor fills and every method reads. UploadFile inserts a file's bytes
' with an MD5 hex checksum. CheckChecksum finds stored rows whose checksum matches a local file,
' and DownloadFile writes a stored row to a path picked in a save dialog, then compares checksums.
' DBTable collects DBTableField entries, and CreateTableInDatabase either creates the table or
' adds only missing columns, then indexes flagged fields. Most methods catch errors and return
' False, Nothing, an empty string or an error text instead of throwing.
Imports Universal4
Imports System.IO
Imports System.Windows.Forms

Public Class DBFile
	''' <summary>
	''' One row found by CheckChecksum: the stored ID, file name and content type.
	''' </summary>
	Public Class StoredFile
		Public ID As Integer
		Public FileName As String = ""
		Public ContentType As String = ""
	End Class
	''' <summary>
	''' Table and column names that every SQL statement in DBFile is built from.
	''' </summary>
	Public Class DBStruct
		Public TableName As String = ""
		Public IDField As String = ""
		Public NameField As String = ""
		Public ContentTypeField As String = ""
		Public DataField As String = ""
		Public ChecksumField As String = ""

		''' <summary>
		''' True only when the table, name, content-type, data and checksum names are non-empty;
		''' IDField is not checked, so UploadFile can run without it. If a name was set to Nothing,
		''' .Length throws and the Catch returns False.
		''' </summary>
		Public Function AllSet() As Boolean
			Try
				If TableName.Length > 0 AndAlso NameField.Length > 0 AndAlso ContentTypeField.Length > 0 AndAlso DataField.Length > 0 AndAlso ChecksumField.Length > 0 Then
					Return True
				Else
					Return False
				End If
			Catch ex As Exception
				Return False
			End Try
		End Function

	End Class

	''' <summary>
	''' Filled once by the constructor and read by all DBFile methods.
	''' </summary>
	Private STR As New DBStruct
	''' <summary>
	''' Shared result list of CheckChecksum; it is cleared on each call, so a list returned earlier
	''' is the same object and changes with the next call.
	''' </summary>
	Private SFS As New List(Of StoredFile)

	''' <summary>
	''' Names are stored as given and not validated here; UploadFile checks them through AllSet.
	''' </summary>
	Public Sub New(ByVal Table As String, ByVal ID_Field As String, ByVal Name_Field As String,
				   ByVal ContentType_Field As String, ByVal Data_Field As String, ByVal Checksum_Field As String)
		Try
			STR.TableName = Table
			STR.IDField = ID_Field
			STR.NameField = Name_Field
			STR.ContentTypeField = ContentType_Field
			STR.DataField = Data_Field
			STR.ChecksumField = Checksum_Field
		Catch ex As Exception

		End Try
	End Sub

	''' <summary>
	''' Exit Try leaves the block without a Return, so the function ends with the default False. A
	''' caller passing an empty MD5Checksum gets the computed checksum written back through ByRef.
	''' </summary>
	Public Function UploadFile(ByRef FilePath As String, ByVal ContentType As String, ByRef ID As Integer, ByRef MD5Checksum As String) As Boolean
		Try
			If Not STR.AllSet Then Exit Try
			Dim Values As New DBFields
			' Only the file name without its directory is stored.
			Dim Filename As String = System.IO.Path.GetFileName(FilePath)
			Dim FileData As Byte()
			Using FI As New FileStream(FilePath, FileMode.Open, FileAccess.Read)
				Dim BR As New BinaryReader(FI)
				' The whole file is read into memory at once; a length above Int32.MaxValue makes
				' Convert.ToInt32 throw, which ends in False.
				FileData = BR.ReadBytes(Convert.ToInt32(FI.Length))
				BR.Close()
				FI.Close()
			End Using
			If MD5Checksum = "" Then MD5Checksum = GetMD5Checksum(FilePath)
			' GetMD5Checksum returns "" on any error, so an unreadable file stops the upload here.
			If MD5Checksum.Length = 0 Then Exit Try
			Values.Add(STR.NameField, Filename, DBFieldArray.DatenTyp.Text)
			Values.Add(STR.ContentTypeField, ContentType, DBFieldArray.DatenTyp.Text)
			Values.Add(STR.DataField, FileData, DBFieldArray.DatenTyp.Binary)
			Values.Add(STR.ChecksumField, MD5Checksum, DBFieldArray.DatenTyp.Text)
			' ID receives whatever ExecuteScalarBinary returns for these values and this table.
			ID = Execute.ExecuteScalarBinary(Values, STR.TableName, True, True)
			Return True
		Catch ex As Exception
			Return False
		End Try
	End Function

	''' <summary>
	''' The file is hashed as a stream through an 8192-byte buffer, and FileShare.Read lets other
	''' readers open it meanwhile. Each of the 16 hash bytes becomes two uppercase hex digits,
	''' giving a 32-character string, or "" on any error such as a missing file.
	''' </summary>
	Public Function GetMD5Checksum(ByRef FilePath As String) As String
		Try
			Dim Erg As String = ""
			Dim tt As String = ""
			Dim M5 As New System.Security.Cryptography.MD5CryptoServiceProvider
			Dim FIbinary As Byte()
			Dim FI As New FileStream(FilePath, FileMode.Open, FileAccess.Read, FileShare.Read, 8192)
			M5.ComputeHash(FI)
			FI.Close()
			FIbinary = M5.Hash
			For i As Integer = 0 To FIbinary.Length - 1
				tt = Hex(FIbinary(i))
				' Hex drops leading zeros, so byte 10 gives "A" and is padded to "0A"; this keeps
				' every byte two characters wide so checksums compare position by position.
				If Len(tt) = 1 Then tt = "0" + tt
				Erg += tt
			Next
			Return Erg
		Catch ex As Exception
			Return ""
		End Try
	End Function

	''' <summary>
	''' Returns Nothing when the file is missing or an error occurs, and an empty list when no
	''' stored row has the same checksum.
	''' </summary>
	Public Function CheckChecksum(ByRef FilePath As String) As List(Of StoredFile)
		Try
			If Not IO.File.Exists(FilePath) Then Return Nothing
			Dim SF As New StoredFile
			Dim DT As New DataTable
			Dim SQL As String = ""
			Dim Checksum As String = GetMD5Checksum(FilePath)

			SFS.Clear()

			' The selected columns follow the configured field names and are read back as ID,
			' FileName and ContentType.
			SQL = "SELECT " & STR.IDField & " AS ID, " & STR.NameField & " AS FileName, " & STR.ContentTypeField & " AS ContentType FROM " & STR.TableName & " WHERE " & STR.ChecksumField & " = '" & Checksum & "'"
			ExecuteSelect.ExecuteSelect(DT, SQL, True)
			' Each matching row becomes one StoredFile, selected under the aliases ID, FileName
			' and ContentType.
			If Not IsNothing(DT) AndAlso DT.Rows.Count > 0 Then
				For Each dr As DataRow In DT.Rows
					SF = New StoredFile
					' Values are converted implicitly from Object; a DBNull in any of these
					' columns throws, and the method then returns Nothing.
					SF.ID = dr.Item("ID")
					SF.FileName = dr.Item("FileName")
					SF.ContentType = dr.Item("ContentType")
					SFS.Add(SF)
				Next
			End If

			Return SFS
		Catch ex As Exception
			Return Nothing
		End Try
	End Function

	''' <summary>
	''' FilePath is set and True returned only when the written file hashes to the stored checksum.
	''' On a mismatch the file stays written but the result is False.
	''' </summary>
	Public Function DownloadFile(ByVal ID As Integer, ByRef FilePath As String) As Boolean
		Try
			Dim DT As New DataTable
			Dim SQL As String = ""
			Dim FileData As Byte()
			Dim SAD As New SaveFileDialog
			' The data column is declared as Byte() under the configured name before the select
			' fills the table.
			DT.Columns.Add(STR.DataField, GetType(Byte()))
			DT.Columns.Add(STR.ChecksumField)

			SQL = "SELECT " & STR.DataField & ", " & STR.ChecksumField & ", " & STR.NameField & " FROM " & STR.TableName & " WHERE " & STR.IDField & " = " & ID
			ExecuteSelect.ExecuteSelect(DT, SQL, True)
			If Not IsNothing(DT) AndAlso DT.Rows.Count > 0 Then
				' The dialog proposes the stored file name as the default.
				SAD.FileName = DT.Rows.Item(0).Item(STR.NameField)
				SAD.Title = "Ort zum Speichern wählen"

				' Cancelling the dialog writes nothing and returns False.
				If SAD.ShowDialog = DialogResult.OK Then
					FileData = DT.Rows.Item(0).Item(STR.DataField)
					Dim FS As New FileStream(SAD.FileName, FileMode.Create, FileAccess.Write)
					Dim BW As New BinaryWriter(FS)

					BW.Write(FileData)
					BW.Close()
					FS.Close()

					' The string comparison is case-sensitive; checksums from GetMD5Checksum are
					' uppercase hex.
					If GetMD5Checksum(SAD.FileName) = NINS(DT.Rows.Item(0).Item(STR.ChecksumField), "", "") Then
						FilePath = SAD.FileName
						Return True
					End If
				End If

			End If

			Return False
		Catch ex As Exception
			Return False
		End Try
	End Function
End Class

''' <summary>
''' A table name plus an ordered field list; the order of AddField calls is the column order in the
''' generated SQL.
''' </summary>
Public Class DBTable
	Private pName As String = ""
	Private pFields As New List(Of DBTableField)

	Public Sub New(ByVal TableName As String)
		pName = TableName
		pFields = New List(Of DBTableField)
	End Sub

	Public Sub AddField(ByVal TableField As DBTableField)
		pFields.Add(TableField)
	End Sub

	Public Sub RemoveField(ByVal FieldName As String)
		' Removes the first field with that name; if there is none, Find returns Nothing and
		' Remove leaves the list unchanged.
		pFields.Remove(pFields.Find(Function(Feld) Feld.FieldName = FieldName))
	End Sub

	''' <summary>
	''' Returns the generated SQL, "" when nothing is to be added, or an error text. TestOnly builds
	''' the SQL without executing it and also skips index creation.
	''' </summary>
	Public Function CreateTableInDatabase(ByRef dbc As IDbConnection, ByVal IfExistsAddFields As Boolean, Optional TestOnly As Boolean = False) As String
		Try
			Dim TestTable As New DataTable
			Dim IndexTable As New DataTable
			Dim Erg As String = ""
			' Type 'U' in SQL Server's sys.tables limits the check to user tables with this name.
			Dim SQL As String = "SELECT * FROM sys.tables WHERE type = 'U' AND name = '" & pName & "'"
			Dim Fields As String = ""
			Dim PrimaryKeys As String = ""

			Dim IndexFields As New List(Of String)

			ExecuteSelect.ExecuteSelect(dbc, TestTable, SQL, True)
			If Not IsNothing(TestTable) Then
				If TestTable.Rows.Count = 0 Then
					SQL = "CREATE TABLE " & pName & " (" & vbNewLine
					For Each Feld As DBTableField In pFields
						If Feld.CreateIndex Then IndexFields.Add(Feld.FieldName)
						' Each column text is name, type, identity, NOT NULL and default, in that
						' order, followed by ", " and a newline.
						Fields = Feld.FieldName & " "
						Select Case Feld.FType
							Case DBTableField.FieldType.sBit
								Fields &= "bit "
							Case DBTableField.FieldType.sChar
								' A char field without a positive length gets 250.
								If Feld.FieldLength > 0 Then
									Fields &= "char(" & Feld.FieldLength & ") "
								Else
									Fields &= "char(250) "
								End If
							Case DBTableField.FieldType.sDate
								Fields &= "datetime "
							Case DBTableField.FieldType.sFloat
								Fields &= "float "
							Case DBTableField.FieldType.sInt
								Fields &= "int "
							' sLong and sBigInt both map to bigint.
							Case DBTableField.FieldType.sLong
								Fields &= "bigint "
							Case DBTableField.FieldType.sBigInt
								Fields &= "bigint "
							Case DBTableField.FieldType.sSmallint
								Fields &= "smallint "
							Case DBTableField.FieldType.sText
								Fields &= "text "
							Case DBTableField.FieldType.sVarchar
								If Feld.FieldLength > 0 Then
									Fields &= "varchar(" & Feld.FieldLength & ") "
								Else
									Fields &= "varchar(max) "
								End If
							Case DBTableField.FieldType.sNText
								Fields &= "ntext "
							Case DBTableField.FieldType.sNVarchar
								If Feld.FieldLength > 0 Then
									Fields &= "nvarchar(" & Feld.FieldLength & ") "
								Else
									Fields &= "nvarchar(max) "
								End If
							Case DBTableField.FieldType.sVarBinary
								If Feld.FieldLength > 0 Then
									Fields &= "varbinary(" & Feld.FieldLength & ") "
								Else
									Fields &= "varbinary(max) "
								End If
						End Select
						' Start 1 and Increment 1, for example, produce "IDENTITY(1,1) ".
						If Not IsNothing(Feld.Identity) Then
							Fields &= "IDENTITY(" & Feld.Identity.Start & "," & Feld.Identity.Increment & ") "
						End If
						If Not Feld.NULLallowed Then Fields &= "NOT NULL "
						' Primary-key fields are collected into one composite constraint after all
						' columns.
						If Feld.IsPrimaryKey Then PrimaryKeys &= Feld.FieldName & ","
						If Not IsNothing(Feld.DefaultValue) Then
							Select Case Feld.FType
								' These types, and any type not listed below such as sNText,
								' sNVarchar or sVarBinary, get no DEFAULT even when a DefaultValue
								' is set.
								Case DBTableField.FieldType.sAutoIncrement

								Case DBTableField.FieldType.sBitArray

								Case DBTableField.FieldType.sBlob

								Case DBTableField.FieldType.sMemo

								Case DBTableField.FieldType.sBit
									Fields &= "DEFAULT(" & NINI(Feld.DefaultValue, 0, 0) & ") "
								Case DBTableField.FieldType.sChar
									Fields &= "DEFAULT('" & NINS(Feld.DefaultValue, "", "") & "') "
								Case DBTableField.FieldType.sDate
									' A date default is wrapped in single quotes unless it already
									' starts and ends with one: x becomes 'x', while 'x' stays as
									' it is.
									Fields &= "DEFAULT(" & IIf(NINS(Feld.DefaultValue, "", "").StartsWith("'") And NINS(Feld.DefaultValue, "", "").EndsWith("'"), NINS(Feld.DefaultValue, "", ""), "'" & NINS(Feld.DefaultValue, "", "") & "'") & ") "
								Case DBTableField.FieldType.sFloat
									Fields &= "DEFAULT(" & NIND(Feld.DefaultValue, 0, 0) & ") "
								Case DBTableField.FieldType.sInt
									Fields &= "DEFAULT(" & NINI(Feld.DefaultValue, 0, 0) & ") "
								Case DBTableField.FieldType.sLong
									Fields &= "DEFAULT(" & NINI(Feld.DefaultValue, 0, 0) & ") "
								Case DBTableField.FieldType.sBigInt
									Fields &= "DEFAULT(" & NINI(Feld.DefaultValue, 0, 0) & ") "
								Case DBTableField.FieldType.sSmallint
									Fields &= "DEFAULT(" & NINI(Feld.DefaultValue, 0, 0) & ") "
								Case DBTableField.FieldType.sText
									Fields &= "DEFAULT('" & NINS(Feld.DefaultValue, "", "") & "') "
								Case DBTableField.FieldType.sVarchar
									Fields &= "DEFAULT('" & NINS(Feld.DefaultValue, "", "") & "') "
							End Select
						End If
						Fields &= ", " & vbNewLine
						SQL &= Fields
					Next

					' Fields Id and Key give "Id,Key,", which is trimmed to "PRIMARY KEY
					' (Id,Key)"; the constraint line has no trailing separator.
					If PrimaryKeys.Length > 0 Then
						If PrimaryKeys.EndsWith(",") Then PrimaryKeys = PrimaryKeys.Substring(0, PrimaryKeys.Length - 1)
						SQL &= "CONSTRAINT PK_" & pName & " PRIMARY KEY (" & PrimaryKeys & ")" & vbNewLine
					End If

					' Without a primary key, the last column's ", " and newline are removed here
					' so the statement closes cleanly.
					If SQL.EndsWith(", " & vbNewLine) Then SQL = SQL.Substring(0, SQL.Length - (", " & vbNewLine).Length)

					SQL &= vbNewLine & ")"

					If Not TestOnly Then Execute.ExecuteSQL(dbc, SQL, Nothing, False, True, Nothing, "")

					Erg = SQL
				Else
					If IfExistsAddFields Then
						' Only the Columns of this result are consulted, to learn which fields
						' already exist.
						SQL = "SELECT TOP 1 * FROM " & pName
						ExecuteSelect.ExecuteSelect(dbc, TestTable, SQL, True)
						If Not IsNothing(TestTable) Then
							SQL = "ALTER TABLE " & pName & " ADD " & vbNewLine
							For Each Feld As DBTableField In pFields
								' Fields that already exist are skipped entirely, including their
								' primary-key flag.
								If Not TestTable.Columns.Contains(Feld.FieldName) Then
									Fields = Feld.FieldName & " "
									Select Case Feld.FType
										Case DBTableField.FieldType.sBit
											Fields &= "bit "
										Case DBTableField.FieldType.sChar
											If Feld.FieldLength > 0 Then
												Fields &= "char(" & Feld.FieldLength & ") "
											Else
												Fields &= "char(250) "
											End If
										Case DBTableField.FieldType.sDate
											Fields &= "datetime "
										Case DBTableField.FieldType.sFloat
											Fields &= "float "
										Case DBTableField.FieldType.sInt
											Fields &= "int "
										Case DBTableField.FieldType.sLong
											Fields &= "bigint "
										Case DBTableField.FieldType.sBigInt
											Fields &= "bigint "
										Case DBTableField.FieldType.sSmallint
											Fields &= "smallint "
										Case DBTableField.FieldType.sText
											Fields &= "text "
										Case DBTableField.FieldType.sVarchar
											If Feld.FieldLength > 0 Then
												Fields &= "varchar(" & Feld.FieldLength & ") "
											Else
												Fields &= "varchar(max) "
											End If
										Case DBTableField.FieldType.sNText
											Fields &= "ntext "
										Case DBTableField.FieldType.sNVarchar
											If Feld.FieldLength > 0 Then
												Fields &= "nvarchar(" & Feld.FieldLength & ") "
											Else
												Fields &= "nvarchar(max) "
											End If
										Case DBTableField.FieldType.sVarBinary
											If Feld.FieldLength > 0 Then
												Fields &= "varbinary(" & Feld.FieldLength & ") "
											Else
												Fields &= "varbinary(max) "
											End If
									End Select
									If Not IsNothing(Feld.Identity) Then
										Fields &= "IDENTITY(" & Feld.Identity.Start & "," & Feld.Identity.Increment & ") "
									End If
									If Not Feld.NULLallowed Then Fields &= "NOT NULL "
									If Feld.IsPrimaryKey Then PrimaryKeys &= Feld.FieldName & ","
									If Not IsNothing(Feld.DefaultValue) Then
										Select Case Feld.FType
											Case DBTableField.FieldType.sAutoIncrement

											Case DBTableField.FieldType.sBitArray

											Case DBTableField.FieldType.sBlob

											Case DBTableField.FieldType.sMemo

											Case DBTableField.FieldType.sBit
												Fields &= "DEFAULT(" & NINI(Feld.DefaultValue, 0, 0) & ") "
											Case DBTableField.FieldType.sChar
												Fields &= "DEFAULT('" & NINS(Feld.DefaultValue, "", "") & "') "
											Case DBTableField.FieldType.sDate
												Fields &= "DEFAULT(" & IIf(NINS(Feld.DefaultValue, "", "").StartsWith("'") And NINS(Feld.DefaultValue, "", "").EndsWith("'"), NINS(Feld.DefaultValue, "", ""), "'" & NINS(Feld.DefaultValue, "", "") & "'") & ") "
											Case DBTableField.FieldType.sFloat
												Fields &= "DEFAULT(" & NIND(Feld.DefaultValue, 0, 0) & ") "
											Case DBTableField.FieldType.sInt
												Fields &= "DEFAULT(" & NINI(Feld.DefaultValue, 0, 0) & ") "
											Case DBTableField.FieldType.sLong
												Fields &= "DEFAULT(" & NINI(Feld.DefaultValue, 0, 0) & ") "
											Case DBTableField.FieldType.sBigInt
												Fields &= "DEFAULT(" & NINI(Feld.DefaultValue, 0, 0) & ") "
											Case DBTableField.FieldType.sSmallint
												Fields &= "DEFAULT(" & NINI(Feld.DefaultValue, 0, 0) & ") "
											Case DBTableField.FieldType.sText
												Fields &= "DEFAULT('" & NINS(Feld.DefaultValue, "", "") & "') "
											Case DBTableField.FieldType.sVarchar
												Fields &= "DEFAULT('" & NINS(Feld.DefaultValue, "", "") & "') "
										End Select
									End If
									Fields &= ", " & vbNewLine
									SQL &= Fields
								End If
							Next

							If PrimaryKeys.Length > 0 Then
								If PrimaryKeys.EndsWith(",") Then PrimaryKeys = PrimaryKeys.Substring(0, PrimaryKeys.Length - 1)
								SQL &= "CONSTRAINT PK_" & pName & " PRIMARY KEY (" & PrimaryKeys & ")" & vbNewLine
							End If

							If SQL.EndsWith(", " & vbNewLine) Then SQL = SQL.Substring(0, SQL.Length - (", " & vbNewLine).Length)

							' If no field was missing, only the ALTER header remains; clearing it
							' means nothing runs and "" is returned.
							If SQL.EndsWith("ADD " & vbNewLine) Then SQL = ""

							If Not TestOnly AndAlso SQL.Length > 0 Then Execute.ExecuteSQL(dbc, SQL, Nothing, False, True, Nothing, "")

							Erg = SQL
						Else
							Erg = "ERROR Getting Table Columns"
						End If
					End If
				End If
			Else
				Erg = "ERROR Checking Table"
			End If

			' IndexFields is filled only in the create branch, so indexes are created only right
			' after a new table is created.
			If Not TestOnly AndAlso IndexFields.Count > 0 Then
				SQL = ""
				' Lists every column that appears in any index on this table, under the alias
				' Spalte.
				SQL &= "SELECT a.name AS Index_Name, OBJECT_NAME(a.object_id) AS Tabelle, COL_NAME(b.object_id,b.column_id) AS Spalte "
				SQL &= "  FROM sys.indexes AS a INNER JOIN  sys.index_columns AS b ON a.object_id = b.object_id AND a.index_id = b.index_id "
				SQL &= " WHERE a.is_hypothetical = 0 AND OBJECT_NAME(a.object_id) = '" & pName & "'"

				ExecuteSelect.ExecuteSelect(dbc, IndexTable, SQL, True)
				If Not IsNothing(IndexTable) Then
					For Each s As String In IndexFields
						' A column already in any index, including the primary key's, is skipped;
						' otherwise an index named ix_ plus the column name is created.
						If IndexTable.Select("Spalte = '" & s & "'").Length = 0 Then
							SQL = "CREATE INDEX ix_" & s & " ON " & pName & "(" & s & ")"
							Execute.ExecuteSQL(dbc, SQL, Nothing, False, True, Nothing, "")
						End If
					Next
				End If
			End If

			Return Erg
		Catch ex As Exception
			' Any exception ends in this fixed text, so callers can tell failure apart from
			' returned SQL only by its content.
			Return "Failure in Function 'CreateTableInDatabase'"
		End Try
	End Function

End Class
