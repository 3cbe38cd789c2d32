' Builds a read-only overview of the licensed program modules and the staff assigned to each, for
' display in the grid gcProgramme. The constructor runs GetLizenzInfos once, right after the
' designer setup. That method reads staff, the main license and the module license rows. It fills
' a module table and a staff table, links them by program ID in a DataSet, and binds the module
' table to the grid. Errors are only logged, and the wait cursor is always reset.
Imports Universal4.Database
Imports Universal4.FileIO
Imports BAU_LCrypto4.Crypto
Imports ValbeRix.Lizenz.LizenzFunctions

Friend Class frmAllModulLizenzes
    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        GetLizenzInfos()
    End Sub

    ''' <summary>
    ''' The result is two related tables. Each module row carries its program ID in FeldPID, and
    ''' each staff row carries the PID it belongs to, so a module can be expanded into its staff.
    ''' </summary>
    Private Sub GetLizenzInfos()
        Try
            Me.Cursor = Cursors.WaitCursor

            Dim newRow As DataRow = Nothing


            Dim newModulPCTable As New DataTable()

            With newModulPCTable.Columns
                .Add("ProgrammBezeichnung")
                .Add("Feld3", GetType(Integer))
                .Add("LoggedInUsers", GetType(Integer))
                .Add("FeldPID", GetType(Integer))
            End With

            newModulPCTable.TableName = "Module"

            Dim newModulMitarbeiterTable As New DataTable()

            With newModulMitarbeiterTable.Columns
                .Add("Name")
                .Add("MitarbeiterID", GetType(Integer))
                .Add("PID", GetType(Integer))
            End With

            newModulMitarbeiterTable.TableName = "Mitarbeiter"

            Dim LizenzeDS As New DataSet()
            LizenzeDS.Reset()

            Dim MPCReadData As DataTable = Nothing

            ' Staff whose Ersatz2 matches '1' are counted as logged-in users of the main program
            ' and are each added as a child row under PID 1.
            DBSRead(MPCReadData, "SELECT Mitarbeiter.Name, Mitarbeiter.ID FROM Mitarbeiter WHERE Ersatz2 LIKE '1'", Nothing, False, True)

            ' This count from the query above becomes LoggedInUsers of the main program row built
            ' from LIZENZ.
            Dim LoggedInUsers As Integer = MPCReadData.Rows.Count

            For i As Integer = 0 To MPCReadData.Rows.Count - 1
                newRow = newModulMitarbeiterTable.NewRow

                newRow("Name") = NINS(MPCReadData.Rows(i)("Name"), "", "")
                newRow("MitarbeiterID") = NINI(MPCReadData.Rows(i)("ID"), 0, 0)
                newRow("PID") = 1


                newModulMitarbeiterTable.Rows.Add(newRow)
            Next

            Dim LicenzeInfo As DataTable = Nothing

            DBSRead(LicenzeInfo, "SELECT * FROM LIZENZ", Nothing, False, True)

            ' Only the first LIZENZ row is read. If the table is empty, no PID 1 module row
            ' exists, and the PID 1 staff rows have no parent to show under.
            If LicenzeInfo.Rows.Count > 0 Then
                newRow = newModulPCTable.NewRow

                newRow("Feld3") = NINI(LicenzeInfo.Rows(0)("Feld3"), 0, 0)
                newRow("FeldPID") = 1
                newRow("ProgrammBezeichnung") = "Warenwirtschaftsystem"
                newRow("LoggedInUsers") = LoggedInUsers

                newModulPCTable.Rows.Add(newRow)
            End If

            Dim checkModulString As DataTable = Nothing

            DBSRead(checkModulString, "SELECT * FROM Lizenz_Module", Nothing, False, True)

            If checkModulString.Rows.Count > 0 Then
                For i As Integer = 0 To checkModulString.Rows.Count - 1

                    ' A row with Feld1 is treated as a full license, and Feld1 wins when both
                    ' fields are set. A row with only Feld2 is a demo. Rows with neither field are
                    ' skipped.
                    If checkModulString.Rows(i)("Feld1").ToString.Length > 0 Then
                        ' The decoded text is split on '|': part 0 is the customer number, part 1
                        ' the program ID and part 2 the Feld3 value. For example, "K1|5|3" on a
                        ' row with FeldPID 5 and FirmaKD "K1" gives program 5 with Feld3 3.
                        Dim decodedKDArray As String() = KeyDecode(
                            checkModulString.Rows(i)("Feld1").ToString,
                            "<LICENSE_DECODE_KEY>").Split("|"c)
                        Dim FirmaKD As String = ""
                        Dim KDFromFirmaLic As String = ""
                        GetKDNummerFromFirmaLic(FirmaKD, KDFromFirmaLic)

                        ' If the customer number from the firm license or the program ID of the
                        ' row does not match, the row is left out without any message.
                        If decodedKDArray(1) = NINS(checkModulString.Rows(i)("FeldPID"), "", "") And FirmaKD = decodedKDArray(0) Then

                            newRow = newModulPCTable.NewRow

                            newRow("Feld3") = decodedKDArray(2)
                            newRow("FeldPID") = NINI(checkModulString.Rows(i)("FeldPID"), 0, 0)
                            newRow("ProgrammBezeichnung") = GetProgrammNameWithPID(NINI(checkModulString.Rows(i)("FeldPID"), 0, 0))
                            newRow("LoggedInUsers") = GetAmountLoggedInUsers(NINI(checkModulString.Rows(i)("FeldPID"), 0, 0))

                            newModulPCTable.Rows.Add(newRow)

                        End If
                    ElseIf checkModulString.Rows(i)("Feld2").ToString.Length > 0 Then

                        ' For a demo, part 1 of the decoded text is the Feld3 value and part 2 is
                        ' the end date of the trial.
                        Dim decodedKDArray As String() = KeyDecode(checkModulString.Rows(i)("Feld2").ToString,
                            "<LICENSE_DECODE_KEY>").Split("|"c)

                        newRow = newModulPCTable.NewRow

                        newRow("Feld3") = decodedKDArray(1)
                        newRow("FeldPID") = NINI(checkModulString.Rows(i)("FeldPID"), 0, 0)

                        ' A trial whose end date is today or earlier counts as expired. For
                        ' example, an end date equal to Today shows "(Testzeitraum abgelaufen)".
                        If NINT(decodedKDArray(2), Nothing, Nothing) <= Today Then

                            newRow("ProgrammBezeichnung") = GetProgrammNameWithPID(
                                NINI(checkModulString.Rows(i)("FeldPID"), 0, 0)) & " Demo (Testzeitraum abgelaufen)"

                        Else

                            ' Otherwise the end date is appended in the short date format of the
                            ' current culture.
                            newRow("ProgrammBezeichnung") = GetProgrammNameWithPID(
                                NINI(checkModulString.Rows(i)("FeldPID"), 0, 0)) & " Demo (Testzeitraum bis " &
                                NINT(decodedKDArray(2), Nothing, Nothing).ToString("d") & ")"
                        End If


                        newRow("LoggedInUsers") = GetAmountLoggedInUsers(
                            NINI(checkModulString.Rows(i)("FeldPID"), 0, 0))

                        newModulPCTable.Rows.Add(newRow)

                    End If
                Next
            End If

            Dim checkMitarbeiterPrograme As DataTable = Nothing

            ' The join gives one row per assignment, so a staff member assigned to three modules
            ' appears under each of the three.
            DBSRead(checkMitarbeiterPrograme, "SELECT Mitarbeiter.Name, Mitarbeiter.ID, Module_Mitarbeiter.PID " &
                                                "FROM Mitarbeiter, Module_Mitarbeiter " &
                                                "WHERE Module_Mitarbeiter.MitarbeiterID = MItarbeiter.ID", Nothing, False, True)

            If checkMitarbeiterPrograme.Rows.Count > 0 Then

                For i As Integer = 0 To checkMitarbeiterPrograme.Rows.Count - 1
                    newRow = newModulMitarbeiterTable.NewRow

                    newRow("Name") = NINS(checkMitarbeiterPrograme.Rows(i)("Name"), "", "")
                    newRow("MitarbeiterID") = NINI(checkMitarbeiterPrograme.Rows(i)("ID"), 0, 0)
                    newRow("PID") = NINI(checkMitarbeiterPrograme.Rows(i)("PID"), 0, 0)

                    newModulMitarbeiterTable.Rows.Add(newRow)
                Next
            End If


            With LizenzeDS
                .Tables.Add(newModulPCTable)
                .Tables.Add(newModulMitarbeiterTable)


                ' With createConstraints False, no constraint is created. Staff rows whose PID has
                ' no module row are still accepted, and duplicate FeldPID values do not raise an
                ' error.
                .Relations.Add("Mitarbeiter", newModulPCTable.Columns("FeldPID"),
                               newModulMitarbeiterTable.Columns("PID"), False)
            End With

            ' Only the Module table is bound. The staff rows are reached through the "Mitarbeiter"
            ' relation of the same DataSet.
            gcProgramme.DataSource = LizenzeDS.Tables("Module")

        Catch ex As Exception
            ' A failing query or decode lands here. It is written to ERROR.LOG, and the form still
            ' opens, with the grid not bound.
            WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnSchließen_Click(sender As Object, e As EventArgs) Handles btnSchließen.Click
        Me.Close()
    End Sub
End Class
