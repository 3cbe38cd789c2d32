Imports Universal4.Database
Imports Universal4.FileIO

''' <summary>
''' Anmeldedialog: Firma (Firmenstamm), Benutzer und Passwort (Mitarbeiter). Bei OK wird der Benutzer
''' mit Name und Passwort in Mitarbeiter gesucht; ein falscher Name oder ein falsches Passwort wird
''' mit einer Meldung abgelehnt und der Dialog bleibt offen. Das Ergebnis füllt ID und Name aus
''' Mitarbeiter, FirmID und Firm aus Firmenstamm (Nummer, Name), wie SP_Connect sie liest.
''' </summary>
Public Class UserLoginFrom
    Inherits Form

    ''' <summary>
    ''' Show adds one item per row of Firmen, in row order, so btnOK_Click can use the selected
    ''' index as the row index.
    ''' </summary>
    Private ReadOnly cbFirma As New ComboBox With {.Name = "cbFirma", .DropDownStyle = ComboBoxStyle.DropDownList, .Width = 240}
    ''' <summary>
    ''' Editable, so a name not in the list can be typed; btnOK_Click checks it against Mitarbeiter.
    ''' </summary>
    Private ReadOnly cbBenutzer As New ComboBox With {.Name = "cbBenutzer", .Width = 240}
    Private ReadOnly txtPasswort As New TextBox With {.Name = "txtPasswort", .Width = 240, .PasswordChar = "*"c}
    Private ReadOnly btnOK As New Button With {.Name = "btnOK", .Text = "Anmelden"}
    Private ReadOnly btnCancel As New Button With {.Name = "btnCancel", .Text = "Abbrechen", .DialogResult = DialogResult.Cancel}

    ''' <summary>
    ''' Set by Show and used by Lesen, which opens it only when it is closed and closes it again
    ''' afterwards.
    ''' </summary>
    Private Verbindung As IDbConnection
    Private Firmen As New DataTable
    ''' <summary>
    ''' Shared between Show and btnOK_Click. Show resets it, the click handler fills ID, Name,
    ''' FirmID and Firm, and Show adds the DialogResult.
    ''' </summary>
    Private Anmeldung As UserLogin.StructureUserLogin

    Public Sub New()
        Text = "Anmeldung"
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterScreen
        MinimizeBox = False : MaximizeBox = False : ShowInTaskbar = False
        AutoSize = True : AutoSizeMode = AutoSizeMode.GrowAndShrink
        Dim Tabelle As New TableLayoutPanel With {.ColumnCount = 2, .AutoSize = True, .Padding = New Padding(8)}
        Dim Felder As Control() = {cbFirma, cbBenutzer, txtPasswort}
        Dim Namen As String() = {"Firma", "Benutzer", "Passwort"}
        For i = 0 To Felder.Length - 1
            Tabelle.Controls.Add(New Label With {.Text = Namen(i), .AutoSize = True}, 0, i)
            Tabelle.Controls.Add(Felder(i), 1, i)
        Next
        Dim Knöpfe As New FlowLayoutPanel With {.FlowDirection = FlowDirection.RightToLeft, .AutoSize = True, .Dock = DockStyle.Fill}
        ' RightToLeft flow: Abbrechen on the right, Anmelden to its left.
        Knöpfe.Controls.AddRange({btnCancel, btnOK})
        Tabelle.Controls.Add(Knöpfe, 1, 3)
        Controls.Add(Tabelle)
        AcceptButton = btnOK
        CancelButton = btnCancel
        AddHandler btnOK.Click, AddressOf btnOK_Click
    End Sub

    ''' <summary>
    ''' Zeigt die Anmeldung für die Verbindung DBConnection. Für eine FIBU-Datenbank (IsFibuDB) ist
    ''' keine eigene Benutzertabelle bekannt; gelesen werden dieselben Tabellen.
    ''' </summary>
    Public Overloads Function Show(DBConnection As IDbConnection, IsFibuDB As Boolean, Caption As String) As UserLogin.StructureUserLogin
        Verbindung = DBConnection
        If Not String.IsNullOrEmpty(Caption) Then Text = Caption
        ' On a read error Lesen returns Nothing and the firm combo stays empty. btnOK_Click then
        ' leaves FirmID and Firm unset, because SelectedIndex is -1.
        Firmen = Lesen("SELECT Nummer, Name FROM Firmenstamm ORDER BY Nummer")
        If Firmen IsNot Nothing Then
            For Each Zeile As DataRow In Firmen.Rows
                cbFirma.Items.Add(NINS(Zeile("Nummer"), "", "") & " - " & NINS(Zeile("Name"), "", ""))
            Next
            If cbFirma.Items.Count > 0 Then cbFirma.SelectedIndex = 0
        End If
        Dim Benutzer As DataTable = Lesen("SELECT Name FROM Mitarbeiter ORDER BY Name")
        If Benutzer IsNot Nothing Then
            For Each Zeile As DataRow In Benutzer.Rows
                cbBenutzer.Items.Add(NINS(Zeile("Name"), "", ""))
            Next
        End If
        ' Reset before showing, so values from an earlier call on the same instance do not carry
        ' over into a cancelled login.
        Anmeldung = Nothing
        ' ShowDialog returns only after the dialog closes. With OK, btnOK_Click has filled the
        ' fields by then; otherwise they stay at their defaults.
        Anmeldung.DialogResult = ShowDialog()
        Return Anmeldung
    End Function

    Private Sub btnOK_Click(sender As Object, e As EventArgs)
        Try
            ' The typed name goes in as parameter @Name rather than as part of the SQL text.
            Dim Benutzer As DataTable = Lesen("SELECT ID, Name, Passwort FROM Mitarbeiter WHERE Name = @Name", cbBenutzer.Text.Trim)
            If Benutzer Is Nothing Then
                MessageBox.Show("Die Benutzer konnten nicht gelesen werden.", Text, MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                Exit Sub
            End If
            ' A blank name, an unknown name and a wrong password all get the same message. The
            ' typed password is compared untrimmed, and only the first row of a duplicated name is
            ' checked.
            If cbBenutzer.Text.Trim.Length = 0 OrElse Benutzer.Rows.Count = 0 OrElse NINS(Benutzer.Rows(0)("Passwort"), "", "") <> txtPasswort.Text Then
                MessageBox.Show("Benutzername oder Passwort ist falsch.", Text, MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning)
                txtPasswort.SelectAll()
                txtPasswort.Focus()
                Exit Sub
            End If
            Anmeldung.ID = NINI(Benutzer.Rows(0)("ID"), 0, 0)
            Anmeldung.Name = NINS(Benutzer.Rows(0)("Name"), "", "")
            If cbFirma.SelectedIndex >= 0 Then
                ' The combo index equals the row index in Firmen, because Show added the items in
                ' row order.
                Anmeldung.FirmID = NINS(Firmen.Rows(cbFirma.SelectedIndex)("Nummer"), "", "")
                Anmeldung.Firm = NINS(Firmen.Rows(cbFirma.SelectedIndex)("Name"), "", "")
            End If
            ' Closes the dialog, so ShowDialog in Show returns OK.
            DialogResult = DialogResult.OK
        Catch ex As Exception
            WriteErrorLog(ex, Nothing, True)
        End Try
    End Sub

    ''' <summary>Liest eine Abfrage auf der Verbindung des Dialogs (Name als Parameter @Name); Nothing bei einem Fehler.</summary>
    Private Function Lesen(SQL As String, Optional Name As String = Nothing) As DataTable
        ' Remembers whether the caller left the connection open, so the Finally block can restore
        ' that state.
        Dim WarOffen As Boolean = Verbindung.State = ConnectionState.Open
        Try
            If Not WarOffen Then Verbindung.Open()
            Using cmd As IDbCommand = Verbindung.CreateCommand()
                cmd.CommandText = SQL
                If Name IsNot Nothing Then
                    Dim p As IDbDataParameter = cmd.CreateParameter()
                    p.ParameterName = "@Name"
                    p.Value = Name
                    cmd.Parameters.Add(p)
                End If
                Dim dt As New DataTable
                Using dr As IDataReader = cmd.ExecuteReader()
                    ' Load reads every row before the reader closes, so the table stays usable
                    ' after the connection is closed.
                    dt.Load(dr)
                End Using
                Return dt
            End Using
        Catch ex As Exception
            WriteErrorLog(ex, SQL)
            ' Nothing signals the failure to the callers, which test for it.
            Return Nothing
        Finally
            ' Closes only a connection that this call opened.
            If Not WarOffen AndAlso Verbindung.State <> ConnectionState.Closed Then Verbindung.Close()
        End Try
    End Function

End Class
