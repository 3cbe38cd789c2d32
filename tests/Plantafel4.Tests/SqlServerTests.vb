' Tests of the SQL Server stand-in (stubs/SqlServer) as the program's System.Data.SqlClient sees it.
Imports System.Data.SqlClient

Public Class SqlServerTests

    Private Shared Function Fill(sql As String, ParamArray args() As Object) As DataTable
        Using cn As New SqlConnection(TestDb.ConnectionString), da As New SqlDataAdapter(sql, cn)
            For i = 0 To args.Length - 1
                da.SelectCommand.Parameters.AddWithValue("@p" & i, args(i))
            Next
            Dim dt As New DataTable
            da.Fill(dt)
            Return dt
        End Using
    End Function

    <Fact>
    Public Sub Parameter_und_Spaltentypen_kommen_unverändert_zurück()
        ' Dropping the table first lets the test run again on a database that still has it.
        TestDb.Exec("DROP TABLE IF EXISTS tst_Typen")
        ' There is one column for each SQL type under test. ID is an identity key, so the inserts
        ' leave it out.
        TestDb.Exec("CREATE TABLE tst_Typen (ID int IDENTITY(1,1) NOT NULL, i int, b bigint, s smallint, t tinyint, f bit, d decimal(12,3), " &
                    "x float, dt datetime, n nvarchar(50), m nvarchar(max), nt ntext, bin varbinary(max), img image, g uniqueidentifier, " &
                    "CONSTRAINT PK_tst_Typen PRIMARY KEY (ID))")
        ' The milliseconds end in 0, a value datetime stores exactly, so the round trip can be
        ' compared with Equal. The bytes include the limits 0 and 255.
        Dim g = Guid.NewGuid(), dt = New DateTime(2024, 2, 29, 13, 45, 10, 250), bytes = New Byte() {0, 1, 2, 255}
        Dim id As Object
        ' SCOPE_IDENTITY returns the ID made by this insert as numeric, which arrives as Decimal,
        ' as asserted below.
        Using cn As New SqlConnection(TestDb.ConnectionString), cmd As New SqlCommand(
                "INSERT INTO tst_Typen (i, b, s, t, f, d, x, dt, n, m, nt, bin, img, g) VALUES (@i, @b, @s, @t, @f, @d, @x, @dt, @n, @m, @nt, @bin, @img, @g); SELECT SCOPE_IDENTITY()", cn)
            ' AddWithValue takes the SQL type from the CLR type, so Long, Short and Byte become
            ' bigint, smallint and tinyint.
            cmd.Parameters.AddWithValue("@i", 42) : cmd.Parameters.AddWithValue("@b", 9000000000L)
            cmd.Parameters.AddWithValue("@s", CShort(-7)) : cmd.Parameters.AddWithValue("@t", CByte(200))
            cmd.Parameters.AddWithValue("@f", True) : cmd.Parameters.AddWithValue("@d", 1234.567D)
            cmd.Parameters.AddWithValue("@x", 2.5) : cmd.Parameters.AddWithValue("@dt", dt)
            ' Quotes and backslashes must pass unchanged. The 5000 characters exceed the 4000 that
            ' nvarchar(n) allows, so only nvarchar(max) holds them.
            cmd.Parameters.AddWithValue("@n", "Grüße 'x' C:\temp\") : cmd.Parameters.AddWithValue("@m", New String("z"c, 5000))
            ' NText and Image are set explicitly because AddWithValue would infer nvarchar from a
            ' String and varbinary from a Byte array.
            cmd.Parameters.Add("@nt", SqlDbType.NText).Value = "ntext ä"
            cmd.Parameters.AddWithValue("@bin", bytes) : cmd.Parameters.Add("@img", SqlDbType.Image).Value = bytes
            cmd.Parameters.AddWithValue("@g", g)
            cn.Open()
            id = cmd.ExecuteScalar()
        End Using
        ' A second row with every column NULL except the identity, read back by the check at the
        ' end.
        TestDb.Exec("INSERT INTO tst_Typen (i) VALUES (NULL)")

        ' The Decimal id is bound as @p0 and compared with the int ID.
        Dim t = Fill("SELECT * FROM tst_Typen WHERE ID = @p0", id)
        Assert.Equal(1, t.Rows.Count)
        Dim r = t.Rows(0)
        Assert.IsType(Of Decimal)(id)
        ' The expected values carry the same CLR types as the parameters (Long literal, CShort,
        ' CByte, Decimal literal), so each cell must come back with that type and value.
        Assert.Equal(42, r("i")) : Assert.Equal(9000000000L, r("b")) : Assert.Equal(CShort(-7), r("s")) : Assert.Equal(CByte(200), r("t"))
        Assert.Equal(True, r("f")) : Assert.Equal(1234.567D, r("d")) : Assert.Equal(2.5, r("x")) : Assert.Equal(dt, r("dt"))
        Assert.Equal("Grüße 'x' C:\temp\", r("n")) : Assert.Equal(5000, CStr(r("m")).Length) : Assert.Equal("ntext ä", r("nt"))
        Assert.Equal(bytes, r("bin")) : Assert.Equal(bytes, r("img")) : Assert.Equal(g, r("g"))
        Dim leer = Fill("SELECT * FROM tst_Typen WHERE i IS NULL").Rows(0)
        ' Skip(1) leaves out ID, which the identity fills even in the NULL row.
        Assert.True(leer.ItemArray.Skip(1).All(Function(v) IsDBNull(v)))
    End Sub

    <Fact>
    Public Sub TSql_Funktionen_geben_das_Ergebnis_von_SQL_Server()
        Assert.Equal("x", TestDb.Scalar("SELECT ISNULL(NULL,'x')"))
        Assert.Equal("ab", TestDb.Scalar("SELECT 'a'+'b'"))
        ' Backslash is not an escape character in T-SQL, so the literal comes back as written.
        Assert.Equal("C:\temp\", TestDb.Scalar("SELECT 'C:\temp\'"))
        Assert.Equal("123", TestDb.Scalar("SELECT CONVERT(varchar(3), 12345)"))
        Assert.Equal("12/3", TestDb.Scalar("SELECT CONVERT(varchar(MAX), 12) + '/' + CONVERT(varchar(250), 3)"))
        ' Any non-zero number converts to bit 1, which is returned as True.
        Assert.Equal(True, TestDb.Scalar("SELECT CONVERT(bit, 5)"))
        Assert.Equal(1.5, TestDb.Scalar("SELECT CONVERT(float, '1.5')"))
        Assert.Equal("7", TestDb.Scalar("SELECT CAST(7 AS nvarchar(10))"))
        ' LEN ignores trailing blanks, so 'ab  ' has length 2.
        Assert.Equal(2, TestDb.Scalar("SELECT LEN('ab  ')"))
        Assert.Equal("Monday", TestDb.Scalar("SELECT DATENAME(w, '20240101')"))
        ' A minute either side allows for slow runs without tying the test to the exact clock
        ' time.
        Assert.InRange(CDate(TestDb.Scalar("SELECT GETDATE()")), Now.AddMinutes(-1), Now.AddMinutes(1))

        ' Emptying the table first makes IDs 1 and 2 the only rows for the TOP queries.
        TestDb.Exec("DELETE FROM dbo.Ansprechpartner")
        ' '+49 ' keeps its trailing blank, so concatenating the first row gives "+49 123".
        TestDb.Exec("INSERT INTO [dbo].Ansprechpartner (ID, Vorwahl_Telefon, Hauptwahl_Telefon) VALUES (1, '+49 ', '123'), (2, '0', '9')")
        Assert.Equal("+49 123", TestDb.Scalar("SELECT TOP 1 Vorwahl_Telefon + Hauptwahl_Telefon FROM Ansprechpartner ORDER BY ID"))
        Assert.Equal(2, TestDb.Scalar("SELECT (SELECT TOP 1 ID FROM Ansprechpartner ORDER BY ID DESC)"))
        ' The missing blank in "2AND" checks that the number and the keyword are still read as two
        ' tokens. Only row 2 matches, so the count is 1.
        Assert.Equal(1, CInt(TestDb.Scalar("SELECT COUNT(*) FROM Ansprechpartner WHERE ID = 2AND Hauptwahl_Telefon='9'")))
    End Sub

    <Fact>
    Public Sub Katalog_Backup_und_Batches()
        ' Type 'U' limits sys.tables to user tables.
        Assert.Equal(1, Fill("SELECT * FROM sys.tables WHERE type = 'U' AND name = 'pl_Status'").Rows.Count)
        Assert.Equal("ID", Fill("SELECT a.name AS Index_Name, OBJECT_NAME(a.object_id) AS Tabelle, COL_NAME(b.object_id,b.column_id) AS Spalte " &
                                "FROM sys.indexes AS a INNER JOIN sys.index_columns AS b ON a.object_id = b.object_id AND a.index_id = b.index_id " &
                                "WHERE a.is_hypothetical = 0 AND OBJECT_NAME(a.object_id) = 'pl_Status'").Rows(0)("Spalte"))
        Dim spalte = Fill("SELECT COLUMN_NAME AS Spalte, CHARACTER_MAXIMUM_LENGTH AS Maxlänge FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'pl_Status' AND COLUMN_NAME = 'Status'")
        Assert.Equal(255, CInt(spalte.Rows(0)("Maxlänge")))
        ' Type 1 in sys.master_files is the log file. Its name is then passed to DBCC SHRINKFILE
        ' with a 1 MB target, which only has to run without error.
        Dim logName = Fill("SELECT name AS LogName FROM sys.master_files WHERE database_id = db_id() AND type = 1").Rows(0)("LogName")
        TestDb.Exec("DBCC SHRINKFILE (@p0, 1)", logName)

        ' GetTempFileName already creates an empty file, and INIT overwrites it with the backup.
        Dim datei = IO.Path.GetTempFileName()
        TestDb.Exec("BACKUP DATABASE @p0 TO DISK = @p1 WITH NOFORMAT, INIT, SKIP, NOREWIND, NOUNLOAD, STATS = 10", TestDb.Database, datei)
        Assert.Contains("CREATE TABLE ""pl_status""", IO.File.ReadAllText(datei))
        IO.File.Delete(datei)

        TestDb.Exec("DELETE FROM pl_Status")
        Dim upsert = "IF EXISTS (SELECT * FROM pl_Status WHERE ID = 3) UPDATE pl_Status SET Status = 'neu' WHERE ID = 3 ELSE INSERT INTO pl_Status (ID, Status) VALUES (3, 'alt')"
        ' The first run finds no row 3 and inserts 'alt'. The second finds it and updates it to
        ' 'neu'. Each branch touches one row, so Exec returns 1 both times.
        Assert.Equal(1, TestDb.Exec(upsert))
        Assert.Equal(1, TestDb.Exec(upsert))
        Assert.Equal("neu", TestDb.Scalar("SELECT Status FROM pl_Status WHERE ID = 3"))

        ' One batch with an UPDATE and two SELECTs. The reader starts at the first SELECT because
        ' the UPDATE returns no result set.
        Using cn As New SqlConnection(TestDb.ConnectionString), cmd As New SqlCommand("UPDATE pl_Status SET Status = 'b'; SELECT 1 AS a; SELECT 'x' AS b, NULL AS c", cn)
            cn.Open()
            Using rd = cmd.ExecuteReader()
                Assert.True(rd.Read()) : Assert.Equal(1, rd("a"))
                Assert.True(rd.NextResult()) : Assert.True(rd.Read()) : Assert.Equal("x", rd("b")) : Assert.True(IsDBNull(rd("c")))
                ' False means the second SELECT was the last result set.
                Assert.False(rd.NextResult())
                ' RecordsAffected is final only after Close. It counts the UPDATE of the single
                ' row 3, and SELECTs add nothing, so it is 1.
                rd.Close()
                Assert.Equal(1, rd.RecordsAffected)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub Fehler_kommen_als_SqlException()
        Dim ex = Assert.Throws(Of SqlException)(Sub() TestDb.Exec("SELECT * FROM gibtsnicht"))
        ' 208 is SQL Server's error number for an invalid object name.
        Assert.Equal(208, ex.Number)
        ' The failed statement must not break later commands.
        Assert.Equal(1, TestDb.Scalar("SELECT 1"))
        ' Only the password differs, so the failed login can come from it alone.
        Dim falsch As New SqlConnectionStringBuilder(TestDb.ConnectionString) With {.Password = "falsch"}
        Assert.Throws(Of SqlException)(Sub()
                                           Using cn As New SqlConnection(falsch.ConnectionString) : cn.Open() : End Using
                                       End Sub)
    End Sub

    <Fact>
    Public Sub Zurückgerollte_Transaktion_hinterlässt_keine_Zeile()
        ' The table starts empty so the counts below see only this test's rows.
        TestDb.Exec("DELETE FROM pl_Status")
        Using cn As New SqlConnection(TestDb.ConnectionString)
            cn.Open()
            ' A command on a connection with a pending transaction must be given that transaction,
            ' or SqlClient refuses to run it.
            Using tr = cn.BeginTransaction(), cmd As New SqlCommand("INSERT INTO pl_Status (ID, Status) VALUES (@p0, 'x')", cn, tr)
                cmd.Parameters.AddWithValue("@p0", 5)
                ' The insert reports 1 row even though it is rolled back next.
                Assert.Equal(1, cmd.ExecuteNonQuery())
                tr.Rollback()
            End Using
            ' A new transaction on the same connection still works after the rollback, and only
            ' this commit keeps a row.
            Using tr = cn.BeginTransaction(), cmd As New SqlCommand("INSERT INTO pl_Status (ID, Status) VALUES (6, 'y')", cn, tr)
                cmd.ExecuteNonQuery()
                tr.Commit()
            End Using
        End Using
        ' Row 5 was rolled back and must be gone, while row 6 was committed and must exist.
        Assert.Equal(0, CInt(TestDb.Scalar("SELECT COUNT(*) FROM pl_Status WHERE ID = 5")))
        Assert.Equal(1, CInt(TestDb.Scalar("SELECT COUNT(*) FROM pl_Status WHERE ID = 6")))
    End Sub

End Class
