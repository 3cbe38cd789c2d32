' Tests of 002 ValbeRix (module licences P2-01 … P2-11, start logon P7-05) against the SQL Server stand-in.
' The licence crypto refuses, so no licence can pass: the tests check the refusals and the jobs around them.
Imports System.IO
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports ValbeRix

Public Class ValbeRixTests

    ''' <summary>
    ''' Holds the Plantafel program ID as an integer for the SQL and the table rows used below.
    ''' </summary>
    Private Const PID As Integer = Lizenz.ProgrammType.Plantafel

    ''' <summary>
    ''' xUnit creates a new instance for each test, so every test begins with the library connected
    ''' and the five tables emptied; only employee 1 is present, with the WWS memo.
    ''' </summary>
    Public Sub New()
        ' Behind the licence check, as Sub Main connects before it
        Lizenz.DBSConnect(TestDb.Server, TestDb.Database, TestDb.User, TestDb.Password)
        For Each t In {"Lizenz_Module", "Module_Mitarbeiter", "Mitarbeiter", "Lizenz", "EinstellungenAllgemein"}
            TestDb.Exec("DELETE FROM " & t)
        Next
        ' Benutzer 1 darf den Firmenstamm sehen (alte Rechteverwaltung: Memo Mitarbeiter.WWS)
        TestDb.Exec("INSERT INTO Mitarbeiter (ID, Name, WWS) VALUES (1, 'Admin', @p0)", "Firmenstamm" & vbCrLf & vbTab & "JA" & vbCrLf & vbTab)
    End Sub

#Region "Dialoge beantworten"

    ''' <summary>
    ''' A step pairs a check for whether the open form is the one it expects with the action that
    ''' answers that form.
    ''' </summary>
    Private Class Schritt
        Public Passt As Func(Of Form, Boolean)
        Public Tue As Action(Of Form)
    End Class

    ''' <summary>Runs body while a timer on this thread answers the dialogs it opens, one step per dialog in order.
    ''' The timer keeps running during a step, so a dialog the step opens is answered by the next step. Message
    ''' boxes are answered with their first button; their captions are collected in Meldungen.</summary>
    Private Function MitDialogen(Of T)(body As Func(Of T), ParamArray Schritte() As Schritt) As T
        ' i counts the steps already used and is also reported in the error; Start is the
        ' reference point for the 30 second limit.
        Dim i = 0, Start = Now
        Dim Fehler As Exception = Nothing
        ' This WinForms timer ticks on the test thread, so ticks only fire while body is pumping
        ' messages, for instance inside a modal dialog.
        Using tm As New Timer With {.Interval = 150}
            AddHandler tm.Tick,
                Sub()
                    Dim f = OffenesFenster()
                    If f Is Nothing Then Return
                    Try
                        If (Now - Start).TotalSeconds > 30 Then
                            ' Closing the form ends its modal loop so that body can return, and
                            ' the thrown timeout is stored as the error below.
                            f.Close() : Throw New TimeoutException("Dialog nicht beantwortet: " & f.Text)
                        ElseIf f.GetType.Assembly Is GetType(Form).Assembly AndAlso Not FileDialogForm.IsInstanceOfType(f) Then
                            Meldungen.Add(f.Text) : Klick(f, Nothing)
                        ElseIf i < Schritte.Length AndAlso Schritte(i).Passt(f) Then
                            ' posted, not run in the tick: Mono does not fire a timer again while its tick runs
                            Dim s = Schritte(i)
                            ' i moves on before the action runs, so a dialog opened by this step
                            ' is matched by the next step.
                            i += 1
                            f.BeginInvoke(New Action(Sub()
                                                         Try
                                                             s.Tue(f)
                                                         Catch ex As Exception
                                                             ' Only the first error is kept, and closing the form
                                                             ' lets body return so that the error can be
                                                             ' rethrown.
                                                             If Fehler Is Nothing Then Fehler = ex
                                                             f.Close()
                                                         End Try
                                                     End Sub))
                        End If
                    Catch ex As Exception
                        ' Errors raised in the tick are stored rather than left to escape into the
                        ' message loop.
                        If Fehler Is Nothing Then Fehler = ex
                    End Try
                End Sub
            tm.Start()
            Dim r = body()
            tm.Stop()
            ' The stored error is rethrown wrapped, and the message shows how many steps had been
            ' used.
            If Fehler IsNot Nothing Then Throw New Exception("Dialogschritt " & i, Fehler)
            ' Every step must have been used, so a dialog that never opened makes the test fail.
            Assert.Equal(Schritte.Length, i)
            Return r
        End Using
    End Function

    ''' <summary>
    ''' This is an instance list, so with one instance per test it starts empty and holds only the
    ''' message box captions of the current test.
    ''' </summary>
    Private ReadOnly Meldungen As New List(Of String)

    ''' <summary>
    ''' The file dialog's form type is looked up by name in the WinForms assembly.
    ''' </summary>
    Private Shared ReadOnly FileDialogForm As Type = GetType(Form).Assembly.GetType("System.Windows.Forms.CommonDialog+DialogForm")

    Private Shared Function OffenesFenster() As Form
        ' The loop runs from the most recently opened form backwards, so the newest visible form
        ' is returned, which is the top dialog in a chain.
        For i = Application.OpenForms.Count - 1 To 0 Step -1
            If Application.OpenForms(i).Visible Then Return Application.OpenForms(i)
        Next
        Return Nothing
    End Function

    ''' <summary>Step for the open form of type F.</summary>
    Private Shared Function Bei(Of F As Form)(Tue As Action(Of F)) As Schritt
        Return New Schritt With {.Passt = Function(frm) TypeOf frm Is F, .Tue = Sub(frm) Tue(DirectCast(frm, F))}
    End Function

    ''' <summary>Clicks the button or tool item with this text (Nothing: the first button) on the form.</summary>
    Private Shared Sub Klick(c As Control, Text As String)
        If Not Klicke(c, Text) Then Throw New InvalidOperationException("Knopf fehlt: " & Text)
    End Sub

    ''' <summary>
    ''' Searches depth-first through all child controls; a button matches when its text without the
    ''' &amp; marks equals Text, or any button matches when Text is Nothing; tool strip items are
    ''' compared by their exact text.
    ''' </summary>
    Private Shared Function Klicke(c As Control, Text As String) As Boolean
        For Each k As Control In c.Controls
            If TypeOf k Is Button AndAlso (Text Is Nothing OrElse k.Text.Replace("&", "") = Text) Then
                DirectCast(k, Button).PerformClick() : Return True
            End If
            If TypeOf k Is ToolStrip Then
                For Each ti As ToolStripItem In DirectCast(k, ToolStrip).Items
                    If ti.Text = Text Then ti.PerformClick() : Return True
                Next
            End If
            If Klicke(k, Text) Then Return True
        Next
        Return False
    End Function

    ''' <summary>Step for Mono's open-file dialog: enters Pfad and opens it.</summary>
    Private Shared Function DateiWaehlen(Pfad As String) As Schritt
        ' Reads private fields of the FileDialog by name through reflection.
        Dim Feld = Function(n As String) GetType(FileDialog).GetField(n, BindingFlags.Instance Or BindingFlags.NonPublic)
        Return New Schritt With {
            .Passt = Function(frm) FileDialogForm.IsInstanceOfType(frm),
            .Tue = Sub(frm)
                       ' The dialog form's private "owner" field holds the FileDialog that opened
                       ' it, and that object owns the name box and the open button.
                       Dim fd = FileDialogForm.GetField("owner", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(frm)
                       DirectCast(Feld("fileNameComboBox").GetValue(fd), ComboBox).Text = Pfad
                       DirectCast(Feld("openSaveButton").GetValue(fd), Button).PerformClick()
                   End Sub}
    End Function

    ''' <summary>Step for frmNoLizenz: checks it opened without a licence (mode OhneLizenz) and closes it.</summary>
    Private Shared Function OhneLizenzSchliessen() As Schritt
        ' The asserted title, label and enabled trial button identify the dialog's mode with no
        ' licence.
        Return Bei(Of frmNoLizenz)(Sub(f)
                                       Assert.Equal("Keine gültige Lizenz gefunden", f.Text)
                                       Assert.Equal("Dieses Programm ist nicht lizenziert.", f.LabelControl1.Text)
                                       Assert.True(f.SB_DemoTime_Start.Enabled)
                                       f.btnSchließen.PerformClick()
                                   End Sub)
    End Function

    ''' <summary>Values of a column in the view's data rows (handles 0 … RowCount-1; group rows are negative).</summary>
    Private Shared Function Zeilen(gv As DevExpress.XtraGrid.Views.Grid.GridView, Feld As String) As String()
        ' Nothing values are dropped, so the index in the result equals the row handle only when
        ' every row has a value.
        Return Enumerable.Range(0, gv.RowCount).Select(Function(h) gv.GetRowCellValue(h, Feld)).Where(Function(v) v IsNot Nothing).Select(Function(v) CStr(v)).ToArray
    End Function

    Private Shared Function Anzahl(sql As String) As Integer
        Return CInt(TestDb.Scalar(sql))
    End Function

#End Region

#Region "P2-01 / P2-09 Anmeldung im Modul"

    ''' <summary>
    ''' Runs twice: once with no licence row at all and once with a row whose Feld1 cannot be read,
    ''' and both must cancel the logon.
    ''' </summary>
    <Theory>
    <InlineData(Nothing)>
    <InlineData("NICHTLESBAR")>
    Public Sub Anmelden_OhneLesbareLizenz_ZeigtOhneLizenzUndBrichtAb(Feld1 As String)
        If Feld1 IsNot Nothing Then TestDb.Exec("INSERT INTO Lizenz_Module (FeldPID, Feld1, Feld2) VALUES (@p0, @p1, '')", PID, Feld1)
        ' The logon shows frmNoLizenz; closing it must return Abbruch and leave no logon row
        ' behind.
        Dim r = MitDialogen(Function() Lizenz.User_Anmelden(7, Lizenz.ProgrammType.Plantafel), OhneLizenzSchliessen())
        Assert.Equal(Lizenz.ErgebnisAnmeldung.Abbruch, r)
        Assert.Equal(0, Anzahl("SELECT COUNT(*) FROM Module_Mitarbeiter"))
    End Sub

    <Fact>
    Public Sub Testzeitraum_Starten_SpeichertNichtsWasEineAnmeldungAnnimmt()
        ' P2-09a: start the trial in the dialog, then close it; the next logon must still be refused
        Dim r = MitDialogen(Function() Lizenz.User_Anmelden(7, Lizenz.ProgrammType.Plantafel),
                            Bei(Of frmNoLizenz)(Sub(f)
                                                    f.SB_DemoTime_Start.PerformClick()
                                                    ' The form is closed only if starting the trial did
                                                    ' not already close it.
                                                    If f.Visible Then f.btnSchließen.PerformClick()
                                                End Sub))
        ' Only a successful logon is ruled out here; the second logon below checks that nothing
        ' usable was saved.
        Assert.NotEqual(Lizenz.ErgebnisAnmeldung.Erfolgreich, r)
        r = MitDialogen(Function() Lizenz.User_Anmelden(7, Lizenz.ProgrammType.Plantafel), OhneLizenzSchliessen())
        Assert.Equal(Lizenz.ErgebnisAnmeldung.Abbruch, r)
        Assert.Equal(0, Anzahl("SELECT COUNT(*) FROM Module_Mitarbeiter"))
    End Sub

    <Fact>
    Public Sub Lizenzdatei_NichtLesbar_MeldetFehlerUndSpeichertNichts()
        ' P2-07 through frmNoLizenz "Lizenzierung (Lizenzdatei einlesen)" (P2-09b)
        ' in a folder of its own, where the open dialog starts (see OffenerDialog.DateidialogOrdner)
        Dim Ordner = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "p002_" & Guid.NewGuid.ToString("N"))).FullName
        Dim Datei = IO.Path.Combine(Ordner, "p002_test.liz")
        ' The file holds two "Code =" lines that the licence check must reject.
        IO.File.WriteAllText(Datei, "Code = ABCDEF-ABCDEF-ABCDEF-ABCD-ABCD-150-40-ACD" & vbCrLf & "Code = x")
        ' The return value is the previous dialog folder, and it is passed back in Finally to
        ' restore it.
        Dim Dialogordner = OffenerDialog.DateidialogOrdner(Ordner)
        Try
            Dim r = MitDialogen(Function() Lizenz.User_Anmelden(7, Lizenz.ProgrammType.Plantafel),
                                Bei(Of frmNoLizenz)(Sub(f) f.SB_Liz_eingeben.PerformClick()), DateiWaehlen(Datei))
            Assert.Equal(Lizenz.ErgebnisAnmeldung.Abbruch, r)
            ' The rejected file must add no rows to either the licence table or the logon table.
            Assert.Equal(0, Anzahl("SELECT COUNT(*) FROM Lizenz_Module"))
            Assert.Equal(0, Anzahl("SELECT COUNT(*) FROM Module_Mitarbeiter"))
        Finally
            OffenerDialog.DateidialogOrdner(Dialogordner)
            IO.Directory.Delete(Ordner, True)
        End Try
    End Sub

    ''' <summary>
    ''' Checks the empty table first and then a row that cannot be read; both must give False.
    ''' </summary>
    <Fact>
    Public Sub IsProgramLicenced_OhneLesbareLizenz_False()
        ' P2-04
        Assert.False(Lizenz.IsProgramLicenced("12345", Lizenz.ProgrammType.Plantafel))
        TestDb.Exec("INSERT INTO Lizenz_Module (FeldPID, Feld1, Feld2) VALUES (@p0, 'NICHTLESBAR', '')", PID)
        Assert.False(Lizenz.IsProgramLicenced("12345", Lizenz.ProgrammType.Plantafel))
    End Sub

#End Region

#Region "P2-02 / P2-11 Abmeldung und Zählung"

    <Fact>
    Public Sub Abmelden_EntferntNurDieZeileDesBenutzers()
        ' Inserts three rows: employees 7 and 8 on Plantafel and employee 7 on Dashboard.
        TestDb.Exec("INSERT INTO Module_Mitarbeiter (MitarbeiterID, PID, Ersatz2) VALUES (7, @p0, 1), (8, @p0, 1), (7, @p1, 1)", PID, Lizenz.ProgrammType.Dashboard)
        Assert.True(Lizenz.User_Abmelden(7, Lizenz.ProgrammType.Plantafel))
        Assert.Equal(0, Anzahl("SELECT COUNT(*) FROM Module_Mitarbeiter WHERE MitarbeiterID = 7 AND PID = " & PID))
        ' Only employee 7's Plantafel row is deleted, so 8/Plantafel and 7/Dashboard remain,
        ' giving 2.
        Assert.Equal(2, Anzahl("SELECT COUNT(*) FROM Module_Mitarbeiter"))
    End Sub

    <Fact>
    Public Sub GetAmountLoggedInUsers_ZaehltNurErsatz2Gleich1()
        TestDb.Exec("INSERT INTO Module_Mitarbeiter (MitarbeiterID, PID, Ersatz2) VALUES (7, @p0, 1), (8, @p0, 1), (9, @p0, 0), (7, @p1, 1)", PID, Lizenz.ProgrammType.Dashboard)
        ' Of the four rows, employee 9 has Ersatz2 = 0 and one row is for Dashboard, which leaves
        ' 2.
        Assert.Equal(2, Lizenz.LizenzFunctions.GetAmountLoggedInUsers(PID))
    End Sub

    <Fact>
    Public Sub GetProgrammNameWithPID_NenntDasModul()
        Assert.Equal("Plantafel", Lizenz.LizenzFunctions.GetProgrammNameWithPID(PID))
        Assert.Equal("Kontingentverwaltung", Lizenz.LizenzFunctions.GetProgrammNameWithPID(39))
        ' Starterpanel has no name, so the function returns an empty string rather than throwing.
        Assert.Equal("", Lizenz.LizenzFunctions.GetProgrammNameWithPID(Lizenz.ProgrammType.Starterpanel))
    End Sub

#End Region

#Region "P2-05 / P2-06 Übersichten"

    <Fact>
    Public Sub ShowLoggedInUsers_ListetUndGibtMitarbeiterFrei()
        TestDb.Exec("INSERT INTO Mitarbeiter (ID, Name) VALUES (7, 'Maier'), (8, 'Huber')")
        TestDb.Exec("INSERT INTO Module_Mitarbeiter (MitarbeiterID, PID, Ersatz2) VALUES (7, @p0, 1), (8, @p0, 1)", PID)
        Dim Namen As New List(Of String)
        MitDialogen(Function()
                        Lizenz.ShowLoggedInUsers(1, Lizenz.ProgrammType.Plantafel)
                        Return 0
                    End Function,
                    Bei(Of frmModulLizenzen)(Sub(f)
                                                 Assert.Equal("Plantafel", f.Text)
                                                 Namen.AddRange(Zeilen(f.gvProgramme, "Name"))
                                                 ' The second employee's index in the Name list is
                                                 ' used as the row handle to focus before freeing.
                                                 f.gvProgramme.FocusedRowHandle = Array.IndexOf(Zeilen(f.gvProgramme, "Name"), "Huber")
                                                 ' Klick also searches tool strips, so the command is
                                                 ' found whether it is a button or a tool item.
                                                 Klick(f, "Mitarbeiter freigeben")
                                                 ' After freeing, the grid must show only the
                                                 ' remaining employee without being reopened.
                                                 Assert.Equal({"Maier"}, Zeilen(f.gvProgramme, "Name"))
                                                 f.btnSchließen.PerformClick()
                                             End Sub))
        ' The names are sorted before comparing, so the order the grid shows them in does not
        ' matter.
        Assert.Equal({"Huber", "Maier"}, Namen.OrderBy(Function(n) n))
        ' The freed employee's logon row is removed from the database, while the other employee's
        ' row is kept.
        Assert.Equal(0, Anzahl("SELECT COUNT(*) FROM Module_Mitarbeiter WHERE MitarbeiterID = 8"))
        Assert.Equal(1, Anzahl("SELECT COUNT(*) FROM Module_Mitarbeiter WHERE MitarbeiterID = 7"))
    End Sub

    <Fact>
    Public Sub ShowAllLizenzes_ZeigtModuleUndBenutzer()
        ' Only employee 7 has Ersatz2 '1', which the test later expects as the single logged-in
        ' user.
        TestDb.Exec("INSERT INTO Mitarbeiter (ID, Name, Ersatz2) VALUES (7, 'Maier', '1'), (8, 'Huber', '0')")
        TestDb.Exec("INSERT INTO Lizenz (Feld1, Feld2, Feld3, Feld4) VALUES ('Testfirma', '0', '5', '12345')")
        MitDialogen(Function()
                        Lizenz.ShowAllLizenzes(1)
                        Return 0
                    End Function,
                    Bei(Of frmAllModulLizenzes)(Sub(f)
                                                    ' The module level is read straight from the grid's
                                                    ' DataTable, and its detail rows are reached through
                                                    ' the relation named by the first level-tree node.
                                                    Dim Modul = DirectCast(f.gcProgramme.DataSource, DataTable)
                                                    Assert.Equal(1, Modul.Rows.Count)
                                                    Dim m = Modul.Rows(0)
                                                    Assert.Equal("Warenwirtschaftsystem", m("ProgrammBezeichnung"))
                                                    Assert.Equal(5, m("Feld3"))
                                                    ' This one logged-in user counted for the module
                                                    ' matches the single child row asserted below.
                                                    Assert.Equal(1, m("LoggedInUsers"))
                                                    Dim Benutzer = m.GetChildRows(f.gcProgramme.LevelTree.Nodes(0).RelationName)
                                                    Assert.Equal("Maier", Assert.Single(Benutzer)("Name"))
                                                    ' the detail level shows the columns the table holds
                                                    For Each c As DevExpress.XtraGrid.Columns.GridColumn In f.gvMitarbeiter.Columns
                                                        ' Every column on the detail view must exist in the
                                                        ' child table, so no column remains empty for lack
                                                        ' of a field.
                                                        Assert.Contains(c.FieldName, Benutzer(0).Table.Columns.Cast(Of DataColumn).Select(Function(x) x.ColumnName))
                                                    Next
                                                    f.btnSchließen.PerformClick()
                                                End Sub))
    End Sub

#End Region

#Region "P2-10 WWS-Lizenzierung"

    <Fact>
    Public Sub WWSLizenzierung_FalscherCode_WirdMitMeldungAbgelehnt()
        MitDialogen(Function()
                        Lizenz.WWSLizenzierung()
                        Return 0
                    End Function,
                    Bei(Of frmWWSLizenzierung)(Sub(f)
                                                   f.txtKundennummer.Text = "12345"
                                                   f.txtKundenname.Text = "Testfirma"
                                                   ' Splits the code into its eight dash-separated
                                                   ' parts, one for each text box.
                                                   Dim Teile = "ABCDEG-ABCDEF-ABCDEF-ABCD-ABCD-150-01-ACD".Split("-"c)
                                                   Dim Felder = {f.txtCode1, f.txtCode2, f.txtCode3, f.txtCode4, f.txtCode5, f.txtCode6, f.txtCode7, f.txtCode8}
                                                   For k = 0 To 7
                                                       Felder(k).Text = Teile(k)
                                                   Next
                                                   f.btnLizenzieren.PerformClick()
                                                   ' The close button is clicked after the rejection,
                                                   ' and the message box that appeared in between was
                                                   ' answered by MitDialogen.
                                                   f.btnSchliessen.PerformClick()
                                               End Sub))
        ' Exactly one message box must have appeared, with this caption.
        Assert.Equal({"Code ungültig"}, Meldungen)
        ' A rejected code must not write a licence row.
        Assert.Equal(0, Anzahl("SELECT COUNT(*) FROM Lizenz"))
    End Sub

#End Region

#Region "P7-05 Lizenzschritt beim Programmstart, P7-04 Zeitmessung"

    <Fact>
    Public Sub Programmstart_OhneLizenz_EndetBeimSchliessenDesLizenzdialogs()
        ' Builds one start argument as "-sp_", the name and "=@@@" followed by the value in UTF-8
        ' Base64.
        Dim b64 = Function(n As String, v As String) "-sp_" & n & "=@@@" & Convert.ToBase64String(Text.Encoding.UTF8.GetBytes(v))
        Dim Args = String.Join(" ", {"Plantafel4.exe", b64("server", TestDb.Server), b64("datenbank", TestDb.Database), b64("benutzer", TestDb.User),
                                     b64("passwort", TestDb.Password), b64("wws_benutzerid", "7"), b64("wws_benutzername", "Maier"),
                                     b64("firmenid", "001"), b64("firmenname", "Testfirma"), "Zeiten=3"})
        Dim Protokoll = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Zeitmessung3.log")
        ' The old log is deleted so that the lines read below come only from this run.
        File.Delete(Protokoll)
        Dim Alt = X11.Fenster("Lizenz gefunden")   ' closed dialogs of this test process keep their X window
        Using p = Process.Start(New ProcessStartInfo("mono", Args) With {.UseShellExecute = False, .WorkingDirectory = AppDomain.CurrentDomain.BaseDirectory})
            Try
                ' the started program shows frmNoLizenz; closing it (as Schließen) must end the program
                Dim w = IntPtr.Zero
                ' Polls for up to 120 × 500 ms = 60 s and stops early if the program has already
                ' ended.
                For k = 1 To 120
                    w = X11.Fenster("Lizenz gefunden").Except(Alt).FirstOrDefault
                    If w <> IntPtr.Zero OrElse p.HasExited Then Exit For
                    Threading.Thread.Sleep(500)
                Next
                Assert.NotEqual(IntPtr.Zero, w)
                ' The window is closed through X11 because it belongs to another process, where
                ' the test's own form handling cannot reach it.
                X11.Schliessen(w)
                Assert.True(p.WaitForExit(30000), "Programm läuft nach dem Abbruch weiter")
            Finally
                ' Kills the program on any failure so it does not outlive the test.
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
        ' The cancelled start must leave no logon row.
        Assert.Equal(0, Anzahl("SELECT COUNT(*) FROM Module_Mitarbeiter"))
        ' P7-04: with Zeiten=3 the steps up to the licence logon are timed in Zeitmessung3.log
        Dim Zeilen = File.ReadAllLines(Protokoll)
        File.Delete(Protokoll)
        ' Keeps the text after the first "] " of each line; timing stops at the start of the logon
        ' because the logon never completes.
        Assert.Equal({"DatabaseConnect (Start)", "DatabaseConnect (Ende)", "UserLogin (Start)"}, Zeilen.Select(Function(z) z.Substring(z.IndexOf("] ") + 2)))
    End Sub

    ''' <summary>Finds a window of the display by its title and closes it like its close box (WM_DELETE_WINDOW).</summary>
    Private NotInheritable Class X11
        <DllImport("libX11")> Private Shared Function XOpenDisplay(d As IntPtr) As IntPtr
        End Function
        <DllImport("libX11")> Private Shared Function XDefaultRootWindow(d As IntPtr) As IntPtr
        End Function
        <DllImport("libX11")> Private Shared Function XQueryTree(d As IntPtr, w As IntPtr, ByRef root As IntPtr, ByRef parent As IntPtr, ByRef children As IntPtr, ByRef n As Integer) As Integer
        End Function
        <DllImport("libX11")> Private Shared Function XFetchName(d As IntPtr, w As IntPtr, ByRef name As IntPtr) As Integer
        End Function
        <DllImport("libX11")> Private Shared Function XInternAtom(d As IntPtr, name As String, onlyIfExists As Boolean) As IntPtr
        End Function
        <DllImport("libX11")> Private Shared Function XSendEvent(d As IntPtr, w As IntPtr, propagate As Boolean, mask As IntPtr, ev As IntPtr) As Integer
        End Function
        <DllImport("libX11")> Private Shared Function XCloseDisplay(d As IntPtr) As Integer
        End Function

        ''' <summary>
        ''' Opens its own display connection for each call and closes it in Finally, returning every
        ''' window whose title contains Titel.
        ''' </summary>
        Public Shared Function Fenster(Titel As String) As List(Of IntPtr)
            Dim d = XOpenDisplay(IntPtr.Zero)
            Try
                Dim l As New List(Of IntPtr)
                Suche(d, XDefaultRootWindow(d), Titel, l)
                Return l
            Finally
                XCloseDisplay(d)
            End Try
        End Function

        Private Shared Sub Suche(d As IntPtr, w As IntPtr, Titel As String, l As List(Of IntPtr))
            Dim n, r, pa, c As IntPtr, Anz As Integer
            ' Adds the window when its name contains Titel, and then walks all of its children
            ' recursively through XQueryTree.
            If XFetchName(d, w, n) <> 0 AndAlso n <> IntPtr.Zero AndAlso Marshal.PtrToStringAnsi(n).Contains(Titel) Then l.Add(w)
            XQueryTree(d, w, r, pa, c, Anz)
            For i = 0 To Anz - 1
                ' The children come back as a native array of window IDs, read one pointer width
                ' at a time.
                Suche(d, Marshal.ReadIntPtr(c, i * IntPtr.Size), Titel, l)
            Next
        End Sub

        Public Shared Sub Schliessen(w As IntPtr)
            Dim d = XOpenDisplay(IntPtr.Zero)
            ' 192 bytes is the size of an XEvent on 64-bit Xlib, and it is zeroed in 8-byte steps
            ' so that every field not set below is 0.
            Dim ev = Marshal.AllocHGlobal(192)
            Try
                For i = 0 To 191 Step 8
                    Marshal.WriteInt64(ev, i, 0)
                Next
                Marshal.WriteInt32(ev, 0, 33)      ' ClientMessage
                ' The offsets follow the 64-bit XClientMessageEvent layout: window at 32, message
                ' type at 40, format at 48 and the first data long at 56.
                Marshal.WriteIntPtr(ev, 32, w)
                Marshal.WriteIntPtr(ev, 40, XInternAtom(d, "WM_PROTOCOLS", False))
                ' Format 32 makes the receiver read the data as longs, so the first one carries
                ' the WM_DELETE_WINDOW atom.
                Marshal.WriteInt32(ev, 48, 32)
                Marshal.WriteIntPtr(ev, 56, XInternAtom(d, "WM_DELETE_WINDOW", False))
                ' With an empty event mask, Xlib delivers the event to the client that created the
                ' window, which is the started program.
                XSendEvent(d, w, False, IntPtr.Zero, ev)
            Finally
                XCloseDisplay(d)
                Marshal.FreeHGlobal(ev)
            End Try
        End Sub
    End Class

#End Region

End Class
