' Universal4.Database against the SQL Server stand-in: the shared connection and typed parameter lists.
Imports System.Data.OleDb
Imports Universal4.Database

Public Class Universal4DbTests

    ''' <summary>
    ''' Connects the library's shared SQL Server connection with the test login and the given
    ''' password, and returns the connection type it reports.
    ''' </summary>
    Private Shared Function Verbinden(Kennwort As String) As EnumConnectionType
        Return DBSConnect(TestDb.Server, TestDb.Database, TestDb.User, Kennwort, EnumConnectionType.SQLSERVER, False)
    End Function

    <Fact>
    Public Sub DBSConnect_gelingt_und_falsches_Kennwort_gibt_NONE()
        ' A successful connect returns SQLSERVER, and entry 0 of DBConnectionParameter then holds
        ' the database it connected to.
        Assert.Equal(EnumConnectionType.SQLSERVER, Verbinden(TestDb.Password))
        Assert.Equal(TestDb.Database, CType(DBConnectionParameter(0), DBConnectionParameterData).Database)
        ' A wrong password makes the call return NONE instead of throwing.
        Assert.Equal(EnumConnectionType.NONE, Verbinden("falsch"))
        ' The failed attempt leaves the open connection in place.
        Assert.Equal(EnumConnectionType.SQLSERVER, DBSConnectionType)
    End Sub

    <Fact>
    Public Sub Lesen_Schreiben_Aendern_mit_typisierten_Parametern()
        ' The table is dropped and recreated so that every run starts with an empty table of known
        ' column types.
        TestDb.Exec("DROP TABLE IF EXISTS U4_Probe")
        TestDb.Exec("CREATE TABLE U4_Probe (ID int NOT NULL, Name nvarchar(50) NULL, Menge float NULL, Datum datetime NULL, Aktiv tinyint NULL)")
        Assert.Equal(EnumConnectionType.SQLSERVER, Verbinden(TestDb.Password))
        ' DBSTableCheck is true only when both the table and the named column exist.
        Assert.True(DBSTableCheck("U4_Probe", "Menge"))
        Assert.False(DBSTableCheck("U4_Probe", "Fehlt"))

        ' The parameter list is a plain ArrayList filled by DBSParameterAdd, and the column name
        ' is accepted with or without square brackets.
        Dim Neu As New ArrayList
        DBSParameterAdd(Neu, 1, "[ID]", OleDbType.Integer)
        ' The quote and the umlaut go in as a parameter value, so the insert needs no quoting or
        ' escaping in SQL.
        DBSParameterAdd(Neu, "O'Brien ä", "[Name]", OleDbType.VarChar, 50)
        DBSParameterAdd(Neu, 2.5, "Menge", OleDbType.Double)
        DBSParameterAdd(Neu, New Date(2024, 12, 30, 8, 15, 0), "Datum", OleDbType.DBTimeStamp)
        DBSParameterAdd(Neu, Universal4.modFunctions.BooleanToByte(True, 0), "Aktiv", OleDbType.TinyInt)
        DBSInsert("U4_Probe", Neu, False, False)

        Dim Aendern As New ArrayList
        DBSParameterAdd(Aendern, 4.75, "Menge", OleDbType.Double)
        ' Only Menge is changed, on the row picked by the WHERE text, so the read below must
        ' return 4.75 rather than 2.5.
        DBSUpdate("U4_Probe", Aendern, "ID = 1")

        Dim Filter As New ArrayList
        DBSParameterAdd(Filter, "O'Brien ä", "Name", OleDbType.VarChar, 50)
        Dim dt As DataTable = Nothing
        ' DBParameter(Filter).ValueList supplies the placeholder text for the list's parameters,
        ' which is joined into the SQL while the values travel as parameters.
        Assert.True(DBSRead(dt, "SELECT * FROM U4_Probe WHERE Name = " & DBParameter(Filter).ValueList, Filter, False, True))
        Assert.Equal(1, dt.Rows.Count)
        Assert.Equal(4.75, NIND(dt.Rows(0)("Menge")))
        Assert.Equal(New Date(2024, 12, 30, 8, 15, 0), NINT(dt.Rows(0)("Datum"), Nothing, EnumTimeType.DateTime))
        Assert.True(NINB(dt.Rows(0)("Aktiv")))

        ' The same list runs again after the first command has released it.
        Assert.Equal(1, DBSExecute("DELETE FROM U4_Probe WHERE Name = " & DBParameter(Filter).ValueList, Filter, False, True, Nothing))
        ' The row is already gone, so the same filter now deletes 0 rows; this call uses the
        ' shorter overload.
        Assert.Equal(0, DBSExecute("DELETE FROM U4_Probe WHERE Name = " & DBParameter(Filter).ValueList, Filter))
        ' A query on a table that does not exist makes DBSRead return False instead of throwing.
        Assert.False(DBSRead(dt, "SELECT * FROM U4_Fehlt"))
    End Sub

    <Fact>
    Public Sub DBConnect_MySQL_liest_und_schreibt_mit_Parametern_des_Anbieters()
        TestDb.Exec("DROP TABLE IF EXISTS U4_MySql")
        TestDb.Exec("CREATE TABLE U4_MySql (ID int NOT NULL, Name nvarchar(50) NULL, Datum datetime NULL)")
        ' MariaDB itself, on its default port, as a MySQL server
        Dim Verbindung As IDbConnection = Nothing
        ' A wrong password returns NONE, and the same variable is then reused for the real
        ' connection.
        Assert.Equal(EnumConnectionType.NONE, DBConnect(Verbindung, "127.0.0.1", TestDb.Database, TestDb.User, "falsch", EnumConnectionType.MySQL))
        Assert.Equal(EnumConnectionType.MySQL, DBConnect(Verbindung, "127.0.0.1", TestDb.Database, TestDb.User, TestDb.Password, EnumConnectionType.MySQL))
        Dim Neu As New ArrayList
        ' DBParameterAdd takes the connection so it can create parameters of that connection's
        ' provider, unlike DBSParameterAdd above.
        DBParameterAdd(Verbindung, Neu, 7, "ID", OleDbType.Integer)
        DBParameterAdd(Verbindung, Neu, "Ölpumpe", "Name", OleDbType.VarChar, 50)
        DBParameterAdd(Verbindung, Neu, New Date(2025, 1, 2, 3, 4, 5), "Datum", OleDbType.DBTimeStamp)
        DBInsert(Verbindung, "U4_MySql", Neu)
        Dim Filter As New ArrayList
        DBParameterAdd(Verbindung, Filter, 7, "ID", OleDbType.Integer)
        Dim dt As DataTable = Nothing
        Assert.True(DBRead(Verbindung, dt, "SELECT Name, Datum FROM U4_MySql WHERE ID = " & DBParameter(Filter).ValueList, Filter))
        ' Single also asserts that the filter matched exactly one row, and the umlaut in the name
        ' must come back unchanged.
        Assert.Equal("Ölpumpe", NINS(dt.Rows.Cast(Of DataRow).Single()("Name")))
        Assert.Equal(New Date(2025, 1, 2, 3, 4, 5), NINT(dt.Rows(0)("Datum"), Nothing, EnumTimeType.DateTime))
        ' This connection belongs to the test rather than to the library's shared connection, so
        ' the test disposes it itself.
        Verbindung.Dispose()
    End Sub

End Class
