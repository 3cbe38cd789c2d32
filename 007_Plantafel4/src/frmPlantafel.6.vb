' Handles edits in the planning grid and the SFTP export of the plan. Remark edits are written to
' BemerkungenAuftrag, keyed by order, position, article, customer and a Programmtyp tag. Status
' edits go to pl_AuftragsStatus. OnlineExport writes dtSheme to plantafel.csv and passes it to
' UploadFTPFile, which shares the single rFTP session with TestFTPConnection; that session's
' progress events drive the progress bar. Option Compare Text makes the VB string comparisons
' below case-insensitive, including the fingerprint checks and the Select Case on field names.
Option Compare Text

Imports System.Data.OleDb
Imports System.IO
Imports System.Text
Imports ValdaTro.Database
Imports PelveNo.DevExFunctions
Imports BAU_Layout4
Imports EVVOVIA.Plantafel
Imports EVVOVIA.Produktion
Imports EVVOVIA.Produktion.Planung
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraNavBar
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraTreeList
Imports Rebex.IO
Imports Rebex.Net
Imports Universal4.FileIO
Imports Universal4.Database
Imports BAU_VB4.MyText

Partial Class frmPlantafel
  Inherits XtraForm

  ''' <summary>
  ''' One SFTP client is shared by UploadFTPFile and TestFTPConnection, and each call sets its SSH
  ''' parameters again. WithEvents lets rFTP_TransferProgressChanged receive its transfer progress.
  ''' </summary>
  Private WithEvents rFTP As New Rebex.Net.Sftp

  ''' <summary>
  ''' The new value in e.Value is written to the database here, while the editor is still
  ''' validating, rather than after the grid commits it.
  ''' </summary>
  Private Sub gvPlantafel_ValidatingEditor(sender As Object, e As BaseContainerValidateEditorEventArgs) Handles gvPlantafel.ValidatingEditor
    Try
      With gvPlantafel

        ' The four remark columns share this prefix and are dispatched by exact name below. Any
        ' other column starting with it matches no case, so nothing is saved.
        If .FocusedColumn.FieldName.StartsWith("Bemerkung") Then
          ' Negative row handles are not data rows, so nothing is saved for them.
          If .FocusedRowHandle >= 0 Then
            Cursor = Cursors.WaitCursor

            ' The four key values come from the focused row and are trimmed. The typed text from
            ' e.Value becomes the remark.
            Dim SaveBemerkung As New SaveBemerkung With {
                .Auftragsnummer = NINS(gvPlantafel.GetFocusedRowCellValue("Auftrag-Nr")).Trim,
                .Auftragsposition = NINI(gvPlantafel.GetFocusedRowCellValue("Auftragsposition")),
                .Artikelnummer = NINS(gvPlantafel.GetFocusedRowCellValue("Artikel-Nr")).Trim,
                .Kundennummer = NINS(gvPlantafel.GetFocusedRowCellValue("Kunde-Nr")).Trim,
                .Bemerkung = NINS(e.Value)
            }

            Select Case .FocusedColumn.FieldName
            Case "Bemerkung"
              UpdateBemerkungenAuftrag(SaveBemerkung.Auftragsnummer, SaveBemerkung.Auftragsposition, SaveBemerkung.Artikelnummer, SaveBemerkung.Kundennummer, eFeld.Bemerkung, SaveBemerkung.Bemerkung)
            Case "Bemerkung2"
              UpdateBemerkungenAuftrag(SaveBemerkung.Auftragsnummer, SaveBemerkung.Auftragsposition, SaveBemerkung.Artikelnummer, SaveBemerkung.Kundennummer, eFeld.Bemerkung2, SaveBemerkung.Bemerkung)
            Case "Bemerkung3"
              UpdateBemerkungenAuftrag(SaveBemerkung.Auftragsnummer, SaveBemerkung.Auftragsposition, SaveBemerkung.Artikelnummer, SaveBemerkung.Kundennummer, eFeld.Bemerkung3, SaveBemerkung.Bemerkung)
            ' The date-type column is stored like a remark and also passed to TermineEinfügen
            ' together with the grid.
            Case "Bemerkung_TerminTyp"
              UpdateBemerkungenAuftrag(SaveBemerkung.Auftragsnummer, SaveBemerkung.Auftragsposition, SaveBemerkung.Artikelnummer, SaveBemerkung.Kundennummer, eFeld.TerminTyp, SaveBemerkung.Bemerkung)
              Dim VariablerTermin As New clVariablerTermin
              VariablerTermin.TermineEinfügen(gvPlantafel, SaveBemerkung.Bemerkung)
            End Select
          End If
        ' e.Value is passed unconverted; UpdateAuftragsStatus binds it as an Integer parameter.
        ElseIf .FocusedColumn.FieldName = "InternerStatus" AndAlso .FocusedRowHandle >= 0 Then
          UpdateAuftragsStatus(NINS(.GetFocusedRowCellValue("Auftrag-Nr")).Trim, NINI(.GetFocusedRowCellValue("Auftragsposition")), e.Value)
        End If
      End With
    Catch ex As Exception
      WriteErrorLog(ex)
    Finally
      ' Runs on every path, so the cursor is reset even when no wait cursor was set.
      Cursor = Cursors.Default
    End Try
  End Sub

  ''' <summary>
  ''' Upsert of one remark field. It builds a WHERE clause from the four keys plus a Programmtyp,
  ''' reads the matching rows, and then either updates the single match or inserts a new row. Single
  ''' quotes in keys are doubled, so order O'12 becomes 'O''12'.
  ''' </summary>
  Private Sub UpdateBemerkungenAuftrag(Auftragsnummer As String, Auftragsposition As Integer,
                                       Artikelnummer As String, Kundennummer As String,
                                       Feld As eFeld, Value As Object)
    Try
      Dim sb As New StringBuilder
      sb.Append(" WHERE [Auftragsnummer] = '")
      sb.Append(Replace(Auftragsnummer, "'", "''"))
      sb.Append("'")
      sb.Append(" AND [Auftragsposition] = ")
      sb.Append(Auftragsposition.ToString)
      sb.Append(" AND [Artikelnummer] = '")
      sb.Append(Replace(Artikelnummer, "'", "''"))
      sb.Append("'")
      sb.Append(" AND [Kundennummer] = '")
      sb.Append(Replace(Kundennummer, "'", "''"))
      sb.Append("'")
      ' Bemerkung, Alarm and AlarmAus all fall to 'Plantafel', so they share one row and differ
      ' only in the column written. Bemerkung2, Bemerkung3 and TerminTyp each get a row of their
      ' own.
      Select Case Feld
      Case eFeld.Bemerkung2
        sb.Append(" AND [Programmtyp] = 'Plantafel_Bem2'")
      Case eFeld.Bemerkung3
        sb.Append(" AND [Programmtyp] = 'Plantafel_Bem3'")
      Case eFeld.TerminTyp
        sb.Append(" AND [Programmtyp] = 'Plantafel_TerminTyp'")
      Case Else
        sb.Append(" AND [Programmtyp] = 'Plantafel'")
      End Select

      Dim dtTemp As DataTable = Nothing
      DBSRead(dtTemp, "SELECT * FROM [BemerkungenAuftrag]" & sb.ToString)
      Dim ParamList As New ArrayList
      ParamList.Clear()
      ' Remark 2, remark 3 and the date type all write the Bemerkung column; only the Programmtyp
      ' in the key separates them. Alarm flags are stored as TinyInt.
      Select Case Feld
      Case eFeld.Bemerkung
        DBSParameterAdd(ParamList, Value, "Bemerkung", OleDbType.LongVarChar)
      Case eFeld.Alarm
        DBSParameterAdd(ParamList, Value, "Alarm", OleDbType.TinyInt)
      Case eFeld.AlarmAus
        DBSParameterAdd(ParamList, Value, "AlarmAus", OleDbType.TinyInt)
      Case eFeld.Bemerkung2
        DBSParameterAdd(ParamList, Value, "Bemerkung", OleDbType.LongVarChar)
      Case eFeld.Bemerkung3
        DBSParameterAdd(ParamList, Value, "Bemerkung", OleDbType.LongVarChar)
      Case eFeld.TerminTyp
        DBSParameterAdd(ParamList, Value, "Bemerkung", OleDbType.LongVarChar)
      End Select

      ' An update happens only with exactly one match. With zero matches, or with two or more, a
      ' new row is inserted.
      If Not dtTemp Is Nothing AndAlso dtTemp.Rows.Count = 1 Then
        ' Remove(0, 7) strips the leading " WHERE " (seven characters), leaving just the condition
        ' for DBSUpdate.
        DBSUpdate("[BemerkungenAuftrag]", ParamList, sb.ToString.Remove(0, 7))
      Else
        ' For the insert, key columns are added only when non-empty, or for the position only when
        ' above zero. A position of 0 or an empty key is therefore left out of the new row.
        If Auftragsnummer.Length > 0 Then DBSParameterAdd(ParamList, Auftragsnummer, "Auftragsnummer", OleDbType.VarChar, 50)
        If Auftragsposition > 0 Then DBSParameterAdd(ParamList, Auftragsposition, "Auftragsposition", OleDbType.Integer)
        If Artikelnummer.Length > 0 Then DBSParameterAdd(ParamList, Artikelnummer, "Artikelnummer", OleDbType.VarChar, 20)
        If Kundennummer.Length > 0 Then DBSParameterAdd(ParamList, Kundennummer, "Kundennummer", OleDbType.VarChar, 16)
        Select Case Feld
        Case eFeld.Bemerkung2
          DBSParameterAdd(ParamList, "Plantafel_Bem2", "Programmtyp", OleDbType.VarChar, 255)
        Case eFeld.Bemerkung3
          DBSParameterAdd(ParamList, "Plantafel_Bem3", "Programmtyp", OleDbType.VarChar, 255)
        Case eFeld.TerminTyp
          DBSParameterAdd(ParamList, "Plantafel_TerminTyp", "Programmtyp", OleDbType.VarChar, 255)
        Case Else
          DBSParameterAdd(ParamList, "Plantafel", "Programmtyp", OleDbType.VarChar, 255)
        End Select
        DBSInsert("BemerkungenAuftrag", ParamList)
      End If
    Catch ex As Exception
      WriteErrorLog(ex)
    End Try
  End Sub

  ''' <summary>Stores the internal status picked for an order line: its row of pl_AuftragsStatus is updated, or inserted when there is none.</summary>
  Private Sub UpdateAuftragsStatus(Auftragsnummer As String, Auftragsposition As Integer, StatusID As Object)
    Try
      Dim ParamList As New ArrayList
      ' The parameter order is relied on below. Index 0 forms the SET list, and indexes 1 and 2
      ' form the WHERE values.
      DBSParameterAdd(ParamList, StatusID, "StatusID", OleDbType.Integer)
      DBSParameterAdd(ParamList, Auftragsnummer, "Auftragsnummer", OleDbType.VarChar, 50)
      DBSParameterAdd(ParamList, Auftragsposition, "Auftragsposition", OleDbType.Integer)
      ' The result of DBSExecute is taken as the affected-row count. When it is 0, the same three
      ' parameters are inserted as a new row.
      If DBSExecute("UPDATE pl_AuftragsStatus " & DBParameter(ParamList, False, 0, 0).SetList & " WHERE Auftragsnummer = " & DBParameter(ParamList, False, 1, 1).ValueList & " AND Auftragsposition = " & DBParameter(ParamList, False, 2, 2).ValueList, ParamList) = 0 Then
        DBSInsert("pl_AuftragsStatus", ParamList)
      End If
    Catch ex As Exception
      WriteErrorLog(ex)
    End Try
  End Sub

  Private Sub gvPlantafel_FocusedRowChanged(sender As Object, e As FocusedRowChangedEventArgs) Handles gvPlantafel.FocusedRowChanged
    Try
      ' The focused handle is kept before the check, so negative handles are recorded too.
      LastFocused.row.Auto = e.FocusedRowHandle
      ' Orders are loaded only for data rows, using the order number of the newly focused row.
      If e.FocusedRowHandle >= 0 Then ladeBestellungen(gvPlantafel.GetRowCellValue(e.FocusedRowHandle, "Auftrag-Nr").ToString)

    Catch ex As Exception
      WriteErrorLog(ex)
    End Try
  End Sub

  ''' <summary>
  ''' Uploads one file over SFTP and returns a code. The codes are 1 for success, 11 for a host
  ''' shorter than 4 characters, 21 for a failed connect, 219 for a rejected fingerprint, 2191 for
  ''' an error during the fingerprint check, 22 for a failed login, 23 for a failed directory change
  ''' and 31 for a failed upload. Any other exception gives 0.
  ''' </summary>
  Private Function UploadFTPFile(FTPCD As FTPConnectionData, SourcePath As String, TargetFilename As String, PartialUpload As Boolean, Optional ByVal FileLength As Integer = -1) As Integer
    Try
      Dim shortname As String = ""
      Dim punktendung As String = ""
      Dim targetFilenameOld As String = ""
      ' The target name is split at its last dot, so plantafel.csv gives plantafel and csv. A name
      ' without a dot makes Substring throw, which the outer Catch turns into 0.
      shortname = TargetFilename.Substring(0, TargetFilename.LastIndexOf("."))
      punktendung = TargetFilename.Substring(TargetFilename.LastIndexOf(".") + 1)

      If FTPCD.host.Length < 4 Then Return 11
      ' A port below 1 falls back to 21, and an empty user becomes Anonymous.
      If FTPCD.port < 1 Or IsNothing(FTPCD.port) Then FTPCD.port = 21
      If FTPCD.user.Length = 0 Then FTPCD.user = "Anonymous"
      If FTPCD.path.Length = 0 Or IsNothing(FTPCD.path) Then FTPCD.path = "/"

      Try
        ' A failure while setting the SSH algorithms is ignored, and the connect is still
        ' attempted.
        With rFTP.Settings.SshParameters
          .HostKeyAlgorithms = SshHostKeyAlgorithm.RSA Or SshHostKeyAlgorithm.DSS
          .PreferredHostKeyAlgorithm = SshHostKeyAlgorithm.RSA
          .EncryptionAlgorithms = SshEncryptionAlgorithm.AES
          .KeyExchangeAlgorithms = SshKeyExchangeAlgorithm.DiffieHellmanGroupExchangeSHA256
        End With
      Catch ex As Exception

      End Try

      'Connect
      Try
        ProgressBarSet(LoadStates(2))
        rFTP.Connect(FTPCD.host, FTPCD.port)
      Catch ex2 As Exception
        Return 21
      End Try
      'Fingerprint überprüfen oder abfragen
      Try
        ' A stored fingerprint that differs from the server's triggers a prompt whose default
        ' answer is No. No disconnects and returns 219. Yes stores the server's fingerprint in
        ' teFingerprint and in the ini file.
        If FTPCD.fingerprint.Length > 0 Then
          If rFTP.Fingerprint <> FTPCD.fingerprint Then
            If XtraMessageBox.Show("Fingerprint des Servers stimmt nicht mit dem gespeicherten Fingerprint überein!" & vbNewLine &
                                   "Dies könnte auf eine fehlerhafte Konfiguration oder auf eine Umleitung der Daten hinweisen (Sicherheitsrisiko!!!)" & vbNewLine &
                                   "Fingerprint des Servers: " & rFTP.Fingerprint & vbNewLine &
                                   "Gespeicherter Fingerprint: " & FTPCD.fingerprint & vbNewLine & vbNewLine &
                                   "Möchten Sie dennoch fortfahren und den neuen Fingerprint übernehmen?", "Fingerprint falsch",
                                   MessageBoxButtons.YesNo,
                                   MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then
              rFTP.Disconnect()
              Return 219
            Else
              teFingerprint.Text = rFTP.Fingerprint
              INIWrite(Application.StartupPath & "\" & My.Application.Info.ProductName & ".ini", "FTP", "Fingerprint", teFingerprint.EditValue, TextEncodings.ANSI)
            End If
          End If
        Else
          ' With no stored fingerprint, the user must accept the server's fingerprint or the
          ' upload ends with 219.
          If XtraMessageBox.Show("Kein gespeicherter Fingerprint gefunden. Fingerprint des Servers übernehmen und fortfahren?" & vbNewLine & vbNewLine &
                                 rFTP.Fingerprint, "Kein Fingerprint", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            teFingerprint.Text = rFTP.Fingerprint
            INIWrite(Application.StartupPath & "\" & My.Application.Info.ProductName & ".ini", "FTP", "Fingerprint", teFingerprint.EditValue, TextEncodings.ANSI)
          Else
            rFTP.Disconnect()
            Return 219
          End If
        End If
      Catch ex As Exception
        Return 2191
      End Try

      'Login
      Try
        ProgressBarSet(LoadStates(3))
        rFTP.Login(FTPCD.user, FTPCD.pass)
      Catch ex2 As Exception
        Return 22
      End Try

      'Path aufzeichnen
      Try
        'Den Pfad um "/" ergänzen, falls nicht vorhanden
        If Not FTPCD.path.EndsWith("/") Then FTPCD.path = FTPCD.path & "/"
        ' The trailing slash is added first, so later paths can be built by plain concatenation,
        ' for example /export plus plantafel.csv gives /export/plantafel.csv.
        rFTP.ChangeDirectory(FTPCD.path)
      Catch ex2 As Exception
        Return 23
      End Try

      'Upload
      If FileLength > 0 Then ProgressBarSet(LoadStates(4), 0, 1, FileLength)
      If PartialUpload Then 'Teil-Upload aktiv (Upload unter Namen "TEMP_" & datei.extension und nach Download umbenennen) - wird benötigt, um falsche bereits "gelesene" / zusammengefügte Dateien zu überschreiben
        While Not rFTP.State = SftpState.Connected
          'Warten, bis freigegeben
        End While
        ' The order of steps is: upload as TEMP_ plus the name, rename any existing target aside,
        ' then rename the temp file to the target. A PutFile result equal to Nothing, which is
        ' zero for a number, counts as failure and returns 31.
        If rFTP.PutFile(SourcePath, FTPCD.path & "TEMP_" & TargetFilename) <> Nothing Then
          If rFTP.FileExists(FTPCD.path & TargetFilename) Then
            ' The old file keeps its base name with year, zero-padded month, day, hour, minute and
            ' second appended before the extension.
            targetFilenameOld = shortname & Now.Year.ToString & Now.Month.ToString.PadLeft(2, "0") & Now.Day.ToString.PadLeft(2, "0") & Now.Hour.ToString.PadLeft(2, "0") & Now.Minute.ToString.PadLeft(2, "0") & Now.Second.ToString.PadLeft(2, "0") & "." & punktendung
            rFTP.Rename(FTPCD.path & TargetFilename, FTPCD.path & targetFilenameOld)
          End If
          rFTP.Rename(FTPCD.path & "TEMP_" & TargetFilename, FTPCD.path & TargetFilename)
        Else
          Return 31
        End If
      Else 'Normaler Upload
        ' A direct upload overwrites the target name. A zero result again returns 31.
        If rFTP.PutFile(SourcePath, FTPCD.path & TargetFilename) = Nothing Then Return 31
      End If


      'Alle Vorgänge erfolgreich, Success-Label anzeigen und Upload abschließen
      groupFtpSuccess.Visible = True
      rFTP.Disconnect()
      Return 1

    Catch ex As Exception
      ' Nothing in an Integer function returns 0.
      Return Nothing
    Finally
      ' The Finally runs on every return, including the early error codes, and disconnects any
      ' session still open.
      If Not rFTP.State = SftpState.Disconnected Then rFTP.Disconnect()
    End Try
  End Function

  ''' <summary>
  ''' Checks connection, fingerprint, login and directory with the same return codes as
  ''' UploadFTPFile, but without prompts. A mismatching fingerprint returns 219 at once, and nothing
  ''' is saved. The path is used as given, with no trailing slash added.
  ''' </summary>
  Function TestFTPConnection(Host As String, Port As Integer, Username As String, Password As String, Path As String, Fingerprint As String) As Integer
    Try
      If Host.Length < 4 Then Return 11
      If Port < 1 Or IsNothing(Port) Then Port = 21
      If Username.Length = 0 Then Username = "Anonymous"
      If Path.Length = 0 Or IsNothing(Path) Then Path = "/"

      Try
        With rFTP.Settings.SshParameters
          .HostKeyAlgorithms = SshHostKeyAlgorithm.RSA Or SshHostKeyAlgorithm.DSS
          .PreferredHostKeyAlgorithm = SshHostKeyAlgorithm.RSA
          .EncryptionAlgorithms = SshEncryptionAlgorithm.AES
          .KeyExchangeAlgorithms = SshKeyExchangeAlgorithm.DiffieHellmanGroupExchangeSHA256
        End With
      Catch ex As Exception

      End Try

      'Connect
      Try
        rFTP.Connect(Host, Port)
      Catch ex2 As Exception
        If rFTP.IsConnected Then rFTP.Disconnect()
        Return 21
      End Try
      'Fingerprint überprüfen oder abfragen
      Try
        ' An empty fingerprint skips the check, so any server key is accepted.
        If Fingerprint.Length > 0 Then
          If rFTP.Fingerprint <> Fingerprint Then
            rFTP.Disconnect()
            Return 219
          End If
        End If
      Catch ex As Exception
        Return 2191
      End Try

      'Login
      Try
        rFTP.Login(Username, Password)
      Catch ex2 As Exception
        If rFTP.IsConnected Then rFTP.Disconnect()
        Return 22
      End Try

      'Path aufzeichnen
      Try
        rFTP.ChangeDirectory(Path)
      Catch ex2 As Exception
        If rFTP.IsConnected Then rFTP.Disconnect()
        Return 23
      End Try

      rFTP.Disconnect()

      Return 1

    Catch ex As Exception
      ' Unexpected exceptions return 0, like in UploadFTPFile.
      Return Nothing
    End Try
  End Function

  Private Sub rFTP_TransferProgressChanged(sender As Object, e As SftpTransferProgressChangedEventArgs) Handles rFTP.TransferProgressChanged
    Try
      ' Each event adds the bytes sent since the previous event to the progress bar. Errors are
      ' swallowed so that the display cannot stop a transfer.
      ProgressBarAdd(CInt(e.BytesSinceLastEvent))
    Catch ex As Exception

    End Try
  End Sub

  ''' <summary>
  ''' Runs only while the export checkbox is ticked. It writes dtSheme as text separated by "|": a
  ''' header line of column names, then one line per row, with no line break after the last row. For
  ''' columns A and B with the row 1 and 2, the file is A|B, a line break, then 1|2.
  ''' </summary>
  Private Sub OnlineExport()
    Try
      If ceVerwenden.Checked Then
        Zeitmessung("OnlineExport", "Start")
        Dim sb As New StringBuilder
        For c As Integer = 0 To dtSheme.Columns.Count - 1
          sb.Append(NINS(dtSheme.Columns(c).ColumnName))
          If Not c = dtSheme.Columns.Count - 1 Then sb.Append("|")
        Next
        sb.Append(vbNewLine)
        For r = 0 To dtSheme.Rows.Count - 1
          For c As Integer = 0 To dtSheme.Columns.Count - 1
            sb.Append(NINS(dtSheme.Rows(r).Item(c)))
            If Not c = dtSheme.Columns.Count - 1 Then sb.Append("|")
          Next
          If Not r = dtSheme.Rows.Count - 1 Then sb.Append(vbNewLine)
        Next

        ' The file in the startup folder is overwritten each time, not appended to.
        Dim sr As New StreamWriter(Application.StartupPath & "\plantafel.csv", False)
        sr.Write(sb.ToString)
        sr.Close()

        Try
          Dim FTPCD As New FTPConnectionData
          With FTPCD
            .host = NINS(teServer.Text)
            .port = NINI(sePort.EditValue)
            .user = NINS(teBenutzer.Text)
            .pass = NINS(teKennwort.Text)
            .path = NINS(tePfad.Text)
            .fingerprint = NINS(teFingerprint.Text)
          End With
          ' The character count of the text sets the progress bar maximum. The upload's return
          ' code is ignored, and exceptions are swallowed, so the end timestamp is always logged.
          UploadFTPFile(FTPCD, Application.StartupPath & "\plantafel.csv", "plantafel.csv", False, sb.Length)
        Catch ex As Exception
        End Try
        Zeitmessung("OnlineExport", "Ende")
      End If
    Catch ex As Exception
      WriteErrorLog(ex)
    End Try
  End Sub

  Private Sub lbl_MouseMove(sender As Object, e As MouseEventArgs) Handles lblHelp.MouseMove
    ' The hand cursor marks the help label as clickable.
    Cursor = Cursors.Hand
  End Sub

  Private Sub lbl_MouseLeave(sender As Object, e As EventArgs) Handles lblHelp.MouseLeave
    Cursor = Cursors.Default
  End Sub

  ''' <summary>
  ''' Discards unsaved FTP edits by reloading every field from the ini file named after the product
  ''' in the startup folder, then hides the FTP group. The defaults are False for use, 21 for the
  ''' port and empty text for the rest. The stored password is passed through Kennwort.Entschlüsseln
  ''' before it is shown.
  ''' </summary>
  Private Sub lblAbbrechen_Click(sender As Object, e As EventArgs)
    Try
      Zeitmessung("LoadFtpSettings", "Start")
      ceVerwenden.EditValue = INIRead(Application.StartupPath & "\" & My.Application.Info.ProductName & ".ini", "FTP", "Verwenden", False, TextEncodings.ANSI)
      teServer.EditValue = NINS(INIRead(Application.StartupPath & "\" & My.Application.Info.ProductName & ".ini", "FTP", "Server", ""))
      sePort.EditValue = NINI(INIRead(Application.StartupPath & "\" & My.Application.Info.ProductName & ".ini", "FTP", "Port", 21))
      teBenutzer.EditValue = NINS(INIRead(Application.StartupPath & "\" & My.Application.Info.ProductName & ".ini", "FTP", "Benutzer", ""))
      teKennwort.EditValue = Kennwort.Entschlüsseln(NINS(INIRead(Application.StartupPath & "\" & My.Application.Info.ProductName & ".ini", "FTP", "Kennwort", "")), "")
      tePfad.EditValue = NINS(INIRead(Application.StartupPath & "\" & My.Application.Info.ProductName & ".ini", "FTP", "Pfad", ""))
      teFingerprint.EditValue = NINS(INIRead(Application.StartupPath & "\" & My.Application.Info.ProductName & ".ini", "FTP", "Fingerprint", ""))
      groupFTP.Visible = False
      Zeitmessung("LoadFtpSettings", "Ende")

    Catch ex As Exception
      WriteErrorLog(ex)
    End Try
  End Sub
End Class
