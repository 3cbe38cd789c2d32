' Shows the staff assigned to one program module, together with that module's license details, and
' lets the user remove an assignment. The constructor stores the program ID, sets the window title
' and calls GetLizenzInfos. GetLizenzInfos reads the module's license row and decodes either the
' full or the demo field into a user limit. It then builds an in-memory table with one row per
' assigned staff member, each carrying the same license values. The delete handler removes the
' focused member's assignment and calls GetLizenzInfos again to reload the grid.
Imports Universal4
Imports Universal4.Enumerations
Imports SELDARIO_LCrypto4

Friend Class frmModulLizenzen

    ''' <summary>
    ''' Stays -1 until the constructor sets it; the delete handler later uses it as the PID
    ''' condition.
    ''' </summary>
    Dim ProgrammID As Integer = -1
    Dim SecKey As String = "<LICENSE_SECRET_KEY>"

    Public Sub New(ByVal sProgrammID As Integer)
        Try
            InitializeComponent()
            ProgrammID = sProgrammID
            Me.Text = Lizenz.LizenzFunctions.GetProgrammNameWithPID(ProgrammID)
            GetLizenzInfos(ProgrammID)
        Catch ex As Exception
            FileIO.WriteErrorLog(ex, Nothing, False, "ERROR.LOG", False)
        End Try

    End Sub

    ''' <summary>
    ''' Builds a new table on every call, so the same routine serves the first load and each refresh
    ''' after a delete. Any exception is logged, and Finally restores the normal cursor in every
    ''' case.
    ''' </summary>
    Private Sub GetLizenzInfos(ByVal sProgrammID As Integer)
        Try
            Cursor = Cursors.WaitCursor

            Dim rowNew As DataRow = Nothing
            Dim dt As New DataTable
            Dim dc As DataColumnCollection = dt.Columns
            dc.Add("Name")
            dc.Add("MitarbeiterID", GetType(Integer))
            dc.Add("PID", GetType(Integer))
            dc.Add("ProgrammBezeichnung")
            dc.Add("MaxUsers", GetType(Integer))
            dc.Add("LoggedInUsers", GetType(Integer))
            dc.Add("FeldPID", GetType(Integer))
            dt.TableName = "Mitarbeiter"

            Dim ds As New DataSet
            ds.Reset()

            ' These defaults remain when no license row exists or its check fails; staff rows are
            ' still listed, with an empty description and zero counts.
            Dim strProgName As String = ""
            Dim AnzahlUser As Integer = 0
            Dim LoggedInUsers As Integer = 0
            Dim rFeldPID As Integer = 0

            'Lizenz laden
            Dim dtLizenz As DataTable = Nothing
            DBSRead(dtLizenz, "SELECT * FROM Lizenz_Module WHERE FeldPID = " & sProgrammID, Nothing, False, True)

            If dtLizenz.Rows.Count > 0 Then
                ' Feld1 takes precedence: the demo field Feld2 is read only when Feld1 is empty.
                If dtLizenz.Rows(0).Item("Feld1").ToString.Length > 0 Then
                    ' The decoded full license is split on pipes, and parts 0, 1 and 2 are used
                    ' below, so a value with fewer than three parts throws and ends in the Catch.
                    Dim tmp() As String = KeyDecode(dtLizenz.Rows(0).Item("Feld1").ToString, SecKey).Split("|"c)
                    Dim zufKDNrWisA As String = ""
                    Dim LokKeyWisA As String = ""
                    Lizenz.LizenzFunctions.GetKDNummerFromFirmaLic(zufKDNrWisA, LokKeyWisA)
                    ' Accepted only if part 1 equals this row's FeldPID as text and part 0 equals
                    ' the customer number taken from the company license; otherwise every value
                    ' keeps its default.
                    If tmp(1) = NINS(dtLizenz.Rows(0).Item("FeldPID"), "", "") And zufKDNrWisA = tmp(0) Then
                        AnzahlUser = CInt(tmp(2))
                        rFeldPID = NINI(dtLizenz.Rows(0).Item("FeldPID"), 0, 0)
                        strProgName = Lizenz.LizenzFunctions.GetProgrammNameWithPID(NINI(dtLizenz.Rows(0).Item("FeldPID"), 0, 0)) & " // Maximale Anzahl User: " & AnzahlUser.ToString & " // "
                        LoggedInUsers = Lizenz.LizenzFunctions.GetAmountLoggedInUsers(NINI(dtLizenz.Rows(0).Item("FeldPID"), 0, 0))
                    End If
                ElseIf dtLizenz.Rows(0).Item("Feld2").ToString.Length > 0 Then
                    'Demo
                    Dim tmp() As String = KeyDecode(dtLizenz.Rows(0).Item("Feld2").ToString, SecKey).Split("|"c)
                    ' In the demo key, part 1 is the user limit and part 2 is the end date shown
                    ' in the description.
                    AnzahlUser = CInt(tmp(1))
                    rFeldPID = NINI(dtLizenz.Rows(0).Item("FeldPID"), 0, 0)
                    strProgName = Lizenz.LizenzFunctions.GetProgrammNameWithPID(NINI(dtLizenz.Rows(0).Item("FeldPID"), 0, 0)) & " Demo (Testzeitraum bis " & NINT(tmp(2), Nothing, Database.EnumTimeType.Standard).ToString("d") & ") // Maximale Anzahl User: " & AnzahlUser.ToString & " // "
                    LoggedInUsers = Lizenz.LizenzFunctions.GetAmountLoggedInUsers(NINI(dtLizenz.Rows(0).Item("FeldPID"), 0, 0))
                End If
            End If

            'Mitarbeiter laden
            Dim dtMitarbeiter As DataTable = Nothing
            DBSRead(dtMitarbeiter, "SELECT Mitarbeiter.Name, Mitarbeiter.ID, Module_Mitarbeiter.PID FROM Mitarbeiter, Module_Mitarbeiter WHERE Module_Mitarbeiter.MitarbeiterID = MItarbeiter.ID AND PID = " & sProgrammID, Nothing, False, True)
            ' Every staff row repeats the same program-level values, so each row carries the
            ' license limit and the logged-in count.
            If dtMitarbeiter.Rows.Count > 0 Then
                For i = 0 To dtMitarbeiter.Rows.Count - 1
                    rowNew = dt.NewRow
                    rowNew("ProgrammBezeichnung") = strProgName
                    rowNew("MaxUsers") = AnzahlUser
                    rowNew("LoggedInUsers") = LoggedInUsers
                    rowNew("FeldPID") = rFeldPID

                    rowNew("Name") = NINS(dtMitarbeiter.Rows(i).Item("Name"), "", "")
                    rowNew("MitarbeiterID") = NINI(dtMitarbeiter.Rows(i).Item("ID"), 0, 0)
                    rowNew("PID") = NINI(dtMitarbeiter.Rows(i).Item("PID"), 0, 0)
                    dt.Rows.Add(rowNew)
                Next
            End If

            gcProgramme.DataSource = dt
            ' Runs after binding so that all grouped rows are visible at once.
            gvProgramme.ExpandAllGroups()

        Catch ex As Exception
            FileIO.WriteErrorLog(ex, Nothing, False, "ERROR.LOG", False)
        Finally
            Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub btnSchließen_Click(sender As Object, e As EventArgs) Handles btnSchließen.Click
        Me.Close()
    End Sub

    Private Sub BarButtonItem1_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem1.ItemClick
        Try
            Dim MitarbeiterID As Integer = -1
            MitarbeiterID = NINI(gvProgramme.GetFocusedRowCellValue("MitarbeiterID"), 0, 0)

            ' Only a positive ID leads to a delete; otherwise the click does nothing.
            If MitarbeiterID > 0 Then
                ' Removes only this member's link to this program, then rebuilds the table so that
                ' the grid shows the change.
                DBSExecute("Delete FROM Module_Mitarbeiter Where MitarbeiterID = " & MitarbeiterID & " AND PID = " & ProgrammID, Nothing, False, True, Nothing)
                GetLizenzInfos(ProgrammID)
            End If
        Catch ex As Exception
            FileIO.WriteErrorLog(ex, Nothing, False, "ERROR.LOG", False)
        End Try

    End Sub
End Class
