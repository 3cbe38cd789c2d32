Imports Universal4.Database
Imports Universal4.FileIO

''' <summary>
''' Dialog der Verbindungseinstellungen (Datenbanktyp, Server, Datenbank, Benutzer, Passwort). Die
''' Werte stehen in den Einstellungen des Programms im Abschnitt [Connection], wo auch WinAuth und
''' AutoConnect liegen. Mit AutoConnect und vollständigen Einstellungen gibt Show sie ohne Dialog
''' zurück; schlägt die Verbindung fehl, setzt DatabaseConnection.Connect AutoConnect zurück.
''' </summary>
Public Class DatabaseConnectionForm
    Inherits Form

    ''' <summary>
    ''' Section name of every key this form reads and writes. DatabaseGetSettings, ServerList, Show
    ''' and btnOK_Click must all use it, or saved values are not found again.
    ''' </summary>
    Private Const Abschnitt As String = "Connection"

    Private ReadOnly lblTyp As New Label With {.Text = "Datenbanktyp", .AutoSize = True}
    ''' <summary>
    ''' DropDownList limits the choice to the listed types. btnOK_Click uses the selected index
    ''' directly as an index into Typen, so the item order added in New must match Typen.
    ''' </summary>
    Private ReadOnly cbTyp As New ComboBox With {.Name = "cbTyp", .DropDownStyle = ComboBoxStyle.DropDownList, .Width = 240}
    ''' <summary>
    ''' The combo is editable, so any server name can be typed. The list itself is filled only on
    ''' the first drop-down, by cbServer_DropDown.
    ''' </summary>
    Private ReadOnly cbServer As New ComboBox With {.Name = "cbServer", .Width = 240}
    Private ReadOnly txtDatenbank As New TextBox With {.Name = "txtDatenbank", .Width = 240}
    Private ReadOnly txtBenutzer As New TextBox With {.Name = "txtBenutzer", .Width = 240}
    Private ReadOnly txtPasswort As New TextBox With {.Name = "txtPasswort", .Width = 240, .PasswordChar = "*"c}
    Private ReadOnly ckWinAuth As New CheckBox With {.Name = "ckWinAuth", .Text = "Windows-Authentifizierung", .AutoSize = True}
    Private ReadOnly ckAutoConnect As New CheckBox With {.Name = "ckAutoConnect", .Text = "Automatisch verbinden", .AutoSize = True}
    Private ReadOnly btnOK As New Button With {.Name = "btnOK", .Text = "OK"}
    ''' <summary>
    ''' The Cancel DialogResult closes the dialog without a handler. btnOK has no DialogResult, so
    ''' OK closes the dialog only when btnOK_Click sets one after it has checked and saved the
    ''' values.
    ''' </summary>
    Private ReadOnly btnCancel As New Button With {.Name = "btnCancel", .Text = "Abbrechen", .DialogResult = DialogResult.Cancel}

    ''' <summary>Angebotene Datenbanktypen (die der Verbindungsaufbau in DatabaseConnection kennt).</summary>
    Private Shared ReadOnly Typen As EnumConnectionType() = {EnumConnectionType.SQLSERVER, EnumConnectionType.ACCESS, EnumConnectionType.MySQL, EnumConnectionType.POSTGRESQL}

    Public Sub New()
        Text = "Datenbankverbindung"
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterScreen
        MinimizeBox = False : MaximizeBox = False : ShowInTaskbar = False
        AutoSize = True : AutoSizeMode = AutoSizeMode.GrowAndShrink
        Dim Tabelle As New TableLayoutPanel With {.ColumnCount = 2, .AutoSize = True, .Padding = New Padding(8)}
        Dim Felder As Control() = {cbTyp, cbServer, txtDatenbank, txtBenutzer, txtPasswort}
        ' The first entry is empty because row 0 uses lblTyp instead of a new label. That lets
        ' Show hide this label together with cbTyp.
        Dim Namen As String() = {"", "Server", "Datenbank", "Benutzer", "Passwort"}
        For i = 0 To Felder.Length - 1
            ' Column 0 holds the labels and column 1 the fields, in rows 0 to 4. The check boxes
            ' follow in rows 5 and 6 and the buttons in row 7.
            Tabelle.Controls.Add(If(i = 0, lblTyp, New Label With {.Text = Namen(i), .AutoSize = True}), 0, i)
            Tabelle.Controls.Add(Felder(i), 1, i)
        Next
        Tabelle.Controls.Add(ckWinAuth, 1, 5)
        Tabelle.Controls.Add(ckAutoConnect, 1, 6)
        Dim Knöpfe As New FlowLayoutPanel With {.FlowDirection = FlowDirection.RightToLeft, .AutoSize = True, .Dock = DockStyle.Fill}
        ' With RightToLeft flow, the first control added sits rightmost: Abbrechen on the right,
        ' OK to its left.
        Knöpfe.Controls.AddRange({btnCancel, btnOK})
        Tabelle.Controls.Add(Knöpfe, 1, 7)
        Controls.Add(Tabelle)
        ' Display texts in the same order as Typen, from index 0 (SQL Server) to index 3
        ' (PostgreSQL).
        cbTyp.Items.AddRange({"SQL Server", "Access", "MySQL", "PostgreSQL"})
        AcceptButton = btnOK
        CancelButton = btnCancel
        AddHandler btnOK.Click, AddressOf btnOK_Click
        AddHandler cbServer.DropDown, AddressOf cbServer_DropDown
    End Sub

#Region "Einstellungen"
    ''' <summary>
    ''' Liest die gespeicherten Einstellungen. Type ist NONE, wenn kein Typ gespeichert ist oder
    ''' Server bzw. Datenbank fehlen; DialogResult bleibt None.
    ''' </summary>
    Public Shared Function DatabaseGetSettings() As DatabaseConnection.StructureConnectionSettings
        Dim DCS As New DatabaseConnection.StructureConnectionSettings
        Try
            ' btnOK_Click stores the type as CInt of the enum. A missing key reads as 0.
            DCS.Type = CType(NINI(INISRead(Abschnitt, "Type", 0, TextEncodings.Default), 0, 0), EnumConnectionType)
            DCS.Server = NINS(INISRead(Abschnitt, "Server", "", TextEncodings.Default), "", "")
            ' Address receives the same value as Server; no key of its own is stored for it.
            DCS.Address = DCS.Server
            DCS.Database = NINS(INISRead(Abschnitt, "Database", "", TextEncodings.Default), "", "")
            DCS.User = NINS(INISRead(Abschnitt, "User", "", TextEncodings.Default), "", "")
            DCS.Password = NINS(INISRead(Abschnitt, "Password", "", TextEncodings.Default, False), "", "")
            ' A type outside Typen, or a missing server or database, is reported as NONE. Show
            ' reads NONE as "no automatic connection".
            If Not Vollständig(DCS) Then DCS.Type = EnumConnectionType.NONE
        Catch ex As Exception
            WriteErrorLog(ex)
            ' On any read error the settings count as incomplete, so Show falls back to the
            ' dialog.
            DCS.Type = EnumConnectionType.NONE
        End Try
        Return DCS
    End Function

    Private Shared Function Vollständig(DCS As DatabaseConnection.StructureConnectionSettings) As Boolean
        ' The type must be one of Typen and the database must not be blank. For example, MySQL
        ' with Database "" gives False.
        If Array.IndexOf(Typen, DCS.Type) < 0 OrElse NINS(DCS.Database).Trim.Length = 0 Then Return False
        ' Access needs only the database; every other type also needs a server. ACCESS with Server
        ' "" gives True, SQLSERVER with Server "" gives False.
        Return DCS.Type = EnumConnectionType.ACCESS OrElse NINS(DCS.Server).Trim.Length > 0
    End Function

    ''' <summary>Server zur Auswahl: der gespeicherte und die im Netz gefundenen SQL Server.</summary>
    Public Shared Function ServerList() As List(Of String)
        Dim Liste As New List(Of String)
        Dim Gespeichert As String = NINS(INISRead(Abschnitt, "Server", "", TextEncodings.Default), "", "")
        ' The saved server goes in first, so it is offered even when the network search finds
        ' nothing.
        If Gespeichert.Length > 0 Then Liste.Add(Gespeichert)
        Try
            For Each Zeile As DataRow In Sql.SqlDataSourceEnumerator.Instance.GetDataSources.Rows
                ' A named instance becomes "Server\Instance"; the default instance is the bare
                ' server name. For example, ServerName "DB1" with InstanceName "SQLEXPRESS" gives
                ' "DB1\SQLEXPRESS".
                Dim Name As String = NINS(Zeile("ServerName"), "", "") & If(NINS(Zeile("InstanceName"), "", "").Length > 0, "\" & NINS(Zeile("InstanceName"), "", ""), "")
                If Name.Length > 0 AndAlso Not Liste.Contains(Name) Then Liste.Add(Name)
            Next
        Catch ex As Exception
            ' Ohne Suche im Netz (nicht unterstützt oder gesperrt) bleibt der gespeicherte Server.
        End Try
        Return Liste
    End Function
#End Region

#Region "Dialog"
    ''' <summary>
    ''' Zeigt den Dialog mit den gespeicherten Werten; bei OK werden sie gespeichert und mit
    ''' DialogResult OK zurückgegeben. ForceDialog zeigt ihn auch bei AutoConnect.
    ''' </summary>
    Public Overloads Function Show(Caption As String, HideDatabaseType As Boolean, Optional ForceDialog As Boolean = False) As DatabaseConnection.StructureConnectionSettings
        Dim DCS As DatabaseConnection.StructureConnectionSettings = DatabaseGetSettings()
        ' No window appears only when all three hold: the caller does not force the dialog, the
        ' saved settings are complete, and AutoConnect is stored as true.
        If Not ForceDialog AndAlso DCS.Type <> EnumConnectionType.NONE AndAlso NINB(INISRead(Abschnitt, "AutoConnect", False, TextEncodings.Default), False) Then
            DCS.DialogResult = DialogResult.OK
            Return DCS
        End If
        If Not String.IsNullOrEmpty(Caption) Then Text = Caption
        lblTyp.Visible = Not HideDatabaseType
        cbTyp.Visible = Not HideDatabaseType
        ' A stored type not in Typen, NONE included, makes IndexOf return -1, which preselects
        ' index 0 (SQL Server).
        cbTyp.SelectedIndex = Math.Max(0, Array.IndexOf(Typen, DCS.Type))
        cbServer.Text = DCS.Server
        txtDatenbank.Text = DCS.Database
        txtBenutzer.Text = DCS.User
        txtPasswort.Text = DCS.Password
        ckWinAuth.Checked = NINB(INISRead(Abschnitt, "WinAuth", False, TextEncodings.Default), False)
        ckAutoConnect.Checked = NINB(INISRead(Abschnitt, "AutoConnect", False, TextEncodings.Default), False)
        ' ShowDialog returns OK only after btnOK_Click has checked and saved the values.
        ' Abbrechen, Escape or closing the window leave the stored settings unchanged.
        If ShowDialog() <> DialogResult.OK Then
            DCS.DialogResult = DialogResult.Cancel
            Return DCS
        End If
        ' The result is read back from the settings just saved rather than from the controls, so
        ' it goes through the same completeness rule as the automatic path.
        DCS = DatabaseGetSettings()
        DCS.DialogResult = DialogResult.OK
        Return DCS
    End Function

    ''' <summary>Leerer Server (außer bei Access) oder leere Datenbank wird abgelehnt; der Dialog bleibt offen.</summary>
    Private Sub btnOK_Click(sender As Object, e As EventArgs)
        Try
            ' The check needs only type, server and database; user and password are written below
            ' straight from the text boxes. A SelectedIndex of -1 maps to Typen(0).
            Dim DCS As New DatabaseConnection.StructureConnectionSettings With {.Type = Typen(Math.Max(0, cbTyp.SelectedIndex)), .Server = cbServer.Text.Trim, .Database = txtDatenbank.Text.Trim}
            If Not Vollständig(DCS) Then
                MessageBox.Show(If(DCS.Type = EnumConnectionType.ACCESS, "Bitte geben Sie die Datenbankdatei an.", "Bitte geben Sie den Server und die Datenbank an."), Text, MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning)
                ' Leaving without setting DialogResult keeps the dialog open for correction.
                Exit Sub
            End If
            INISWrite(Abschnitt, "Type", CInt(DCS.Type), TextEncodings.Default)
            INISWrite(Abschnitt, "Server", DCS.Server, TextEncodings.Default)
            INISWrite(Abschnitt, "Database", DCS.Database, TextEncodings.Default)
            INISWrite(Abschnitt, "User", txtBenutzer.Text.Trim, TextEncodings.Default)
            INISWrite(Abschnitt, "Password", txtPasswort.Text, TextEncodings.Default, False)
            INISWrite(Abschnitt, "WinAuth", ckWinAuth.Checked, TextEncodings.Default)
            INISWrite(Abschnitt, "AutoConnect", ckAutoConnect.Checked, TextEncodings.Default)
            ' Setting DialogResult closes the dialog and makes ShowDialog in Show return OK. It
            ' comes last, so a failed write leaves the dialog open.
            DialogResult = DialogResult.OK
        Catch ex As Exception
            WriteErrorLog(ex, Nothing, True)
        End Try
    End Sub

    Private Sub cbServer_DropDown(sender As Object, e As EventArgs)
        ' The items are filled once per form instance. If the search finds nothing at all, it runs
        ' again on the next drop-down.
        If cbServer.Items.Count > 0 Then Exit Sub
        ' GetDataSources searches the network and can take some time, hence the wait cursor.
        Cursor = Cursors.WaitCursor
        For Each Name As String In ServerList()
            cbServer.Items.Add(Name)
        Next
        Cursor = Cursors.Default
    End Sub
#End Region

End Class
