''' <summary>
''' Shows one order as a master-detail grid: setting Belegnummer loads the order header with the
''' customer address and all order positions for that document number. LadeDaten reads both tables,
''' copies them into dsBestellung, and links them through a relation on Belegnummer. The grid binds
''' to the header table and shows positions as child rows under gvBestelldaten. Any failure during
''' loading is written to ERROR.LOG and the form stays open.
''' </summary>
Public Class frmBestellungShortView
    Private pBelegnummer As String
    Private dtKopfdaten As New DataTable
    Private dtBestelldaten As New DataTable
    Private dsBestellung As New DataSet

    Public Property Belegnummer() As String
        Get
            Return pBelegnummer
        End Get
        Set(value As String)
            pBelegnummer = value
            ' Every assignment reloads immediately, so the form has no data until Belegnummer is
            ' set.
            LadeDaten()
        End Set
    End Property
    Private Sub LadeDaten()
        Dim strSql As String


        Try
            strSql = String.Empty
            ' Bestellungen has one row per position, so the join repeats the header once per
            ' position. DISTINCT folds these into one row; for example, three positions with the
            ' same address give one header row.
            strSql = "SELECT DISTINCT "
            strSql &= "Bestellungen.Belegnummer, "
            strSql &= "Bestellungen.Belegdatum, "
            strSql &= "Adressenstamm.Name1, "
            strSql &= "Adressenstamm.Name2, "
            strSql &= "Adressenstamm.Straße1, "
            strSql &= "Adressenstamm.Land1, "
            strSql &= "Adressenstamm.PLZ1, "
            strSql &= "Adressenstamm.Ort1 "
            strSql &= "FROM "
            strSql &= "Bestellungen INNER JOIN Adressenstamm ON Bestellungen.Nummer = Adressenstamm.Kunden_Nr "
            strSql &= "WHERE "
            ' Single quotes are doubled so the value stays inside the SQL literal; for example,
            ' O'Neil becomes O''Neil.
            strSql = strSql & "Bestellungen.Belegnummer = '" & Replace(Belegnummer, "'", "''") & "'"
            dtKopfdaten = New DataTable
            Universal4.Database.DBSRead(dtKopfdaten, strSql, Nothing, False, True)
            ' The name is needed because the relation below looks the tables up by "Kopfdaten" and
            ' "Bestelldaten", and the copies keep it.
            dtKopfdaten.TableName = "Kopfdaten"

            strSql = "SELECT "
            strSql &= "Belegnummer, "
            strSql &= "Position, "
            strSql &= "Artikelnummer, "
            strSql &= "Bestelltext1, "
            strSql &= "Bestelltext2, "
            strSql &= "Bestelltext3, "
            strSql &= "Bestelltext4, "
            strSql &= "Bestellmenge, "
            strSql &= "Rückstand, "
            strSql &= "GTermin, "
            strSql &= "GTerminKW, "
            strSql &= "BTermin, "
            strSql &= "BTerminKW "
            strSql &= "FROM "
            strSql &= "Bestellungen "
            strSql &= "WHERE "
            strSql = strSql & "Belegnummer = '" & Replace(Belegnummer, "'", "''") & "'"
            dtBestelldaten = New DataTable
            Universal4.Database.DBSRead(dtBestelldaten, strSql, Nothing, False, True)
            dtBestelldaten.TableName = "Bestelldaten"

            ' The column is added before the loop so each row can take the four order texts joined
            ' by line breaks, shown as a single multi-line cell.
            dtBestelldaten.Columns.Add("Text_Bestellung")
            For Each r As DataRow In dtBestelldaten.Rows
                r("Text_Bestellung") = r("Bestelltext1").ToString & vbNewLine & r("Bestelltext2").ToString & vbNewLine & r("Bestelltext3").ToString & vbNewLine & r("Bestelltext4").ToString
            Next

            If (Not dtBestelldaten Is Nothing) And (Not dtKopfdaten Is Nothing) Then
                Dim dataOrders As DataTable = dtKopfdaten.Copy
                Dim dataDetails As DataTable = dtBestelldaten.Copy

                dsBestellung.Tables.Add(dataOrders)
                dsBestellung.Tables.Add(dataDetails)

                ' Each header row gets as children the position rows whose Belegnummer matches its
                ' own.
                dsBestellung.Relations.Add("Kopfdaten_Bestelldaten", dsBestellung.Tables("Kopfdaten").Columns("Belegnummer"), dsBestellung.Tables("Bestelldaten").Columns("Belegnummer"))


                gcBestellung.DataSource = dsBestellung.Tables(0)
                ' The level key must equal the relation name, or the grid cannot find the detail
                ' view for child rows.
                gcBestellung.LevelTree.Nodes.Add("Kopfdaten_Bestelldaten", gvBestelldaten)

                gvKopfdaten.ExpandMasterRow(0)
                gvKopfdaten.BestFitColumns()
            End If

        Catch ex As Exception
            ' The exception is logged and not rethrown, so the grid keeps whatever it showed
            ' before.
            Universal4.FileIO.WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
        End Try

    End Sub

    Private Sub btnClose_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnClose.ItemClick
        Try
            Me.Close()
        Catch ex As Exception
            Universal4.FileIO.WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
        End Try
    End Sub
End Class
