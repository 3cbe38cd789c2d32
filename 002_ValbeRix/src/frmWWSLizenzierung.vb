Imports SELDARIO_LCrypto4.Crypto
Imports Universal4.Database

Friend Class frmWWSLizenzierung

    Public Sub New(Optional ByVal WWSLizenzdateiPfad As String = "")

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        If WWSLizenzdateiPfad.Length > 0 Then
            If System.IO.File.Exists(WWSLizenzdateiPfad) Then
                LizenzdateiEinlesen(WWSLizenzdateiPfad)
            End If
        End If

    End Sub

    Private Sub txtCode1_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtCode1.KeyUp
        Try
            If txtCode1.Text.Length = 6 Then txtCode2.Focus()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtCode2_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtCode2.KeyUp
        Try
            If txtCode2.Text.Length = 6 Then txtCode3.Focus()
            If txtCode2.Text.Length = 0 And e.KeyData = Keys.Back Then
                txtCode1.Focus()
                txtCode1.SelectedText = ""
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtCode3_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtCode3.KeyUp
        Try
            If txtCode3.Text.Length = 6 Then txtCode4.Focus()
            If txtCode3.Text.Length = 0 And e.KeyData = Keys.Back Then
                txtCode2.Focus()
                txtCode2.SelectedText = ""
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtCode4_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtCode4.KeyUp
        Try
            If txtCode4.Text.Length = 4 Then txtCode5.Focus()
            If txtCode4.Text.Length = 0 And e.KeyData = Keys.Back Then
                txtCode3.Focus()
                txtCode3.SelectedText = ""
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtCode5_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtCode5.KeyUp
        Try
            If txtCode5.Text.Length = 4 Then txtCode6.Focus()
            If txtCode5.Text.Length = 0 And e.KeyData = Keys.Back Then
                txtCode4.Focus()
                txtCode4.SelectedText = ""
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtCode6_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtCode6.KeyUp
        Try
            If txtCode6.Text.Length = 3 Then txtCode7.Focus()
            If txtCode6.Text.Length = 0 And e.KeyData = Keys.Back Then
                txtCode5.Focus()
                txtCode5.SelectedText = ""
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtCode7_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtCode7.KeyUp
        Try
            If txtCode7.Text.Length = 2 Then txtCode8.Focus()
            If txtCode7.Text.Length = 0 And e.KeyData = Keys.Back Then
                txtCode6.Focus()
                txtCode6.SelectedText = ""
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtCode8_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtCode8.KeyUp
        Try
            If txtCode8.Text.Length = 3 Then btnLizenzieren.Focus()
            If txtCode8.Text.Length = 0 And e.KeyData = Keys.Back Then
                txtCode7.Focus()
                txtCode7.SelectedText = ""
            End If

        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnLizenzdatei_Click(sender As System.Object, e As System.EventArgs) Handles btnLizenzdatei.Click
        Try

            Dim opendia As New OpenFileDialog

            opendia.Filter = "Lizenzdateien|*.liz|Alle Dateien|*.*"
            opendia.CheckFileExists = True
            opendia.Multiselect = False
            opendia.Title = "WWS-Lizenzdatei wählen"

            If opendia.ShowDialog = Windows.Forms.DialogResult.OK Then
                LizenzdateiEinlesen(opendia.FileName)
            End If

        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnLizenzieren_Click(sender As System.Object, e As System.EventArgs) Handles btnLizenzieren.Click
        Try
            Lizenzieren()
        Catch ex As Exception
        End Try
    End Sub

    Private Class LizInfo
        Public Kundennummer As String
        Public Kundenname As String
        Public Class Programm
            Public Programmname As String = ""
            Public User As Integer
            Public Lizenzcode As String = ""
        End Class
        Public Programme As New List(Of LizInfo.Programm)
    End Class

    Private Sub btnSchliessen_Click(sender As System.Object, e As System.EventArgs) Handles btnSchliessen.Click
        Try
            DialogResult = Windows.Forms.DialogResult.OK
        Catch ex As Exception
        End Try
    End Sub

    Private Sub LizenzdateiEinlesen(Optional ByVal FilePath As String = "")
        Try
            Dim lines As String()
            Dim liz As New LizInfo
            Dim prog As New LizInfo.Programm

            If FilePath.Length = 0 Then
                Dim opendia As New OpenFileDialog
                opendia.CheckFileExists = True
                opendia.Filter = "Lizenzdateien|*.liz|Alle Dateien|*.*"
                opendia.Multiselect = False
                opendia.Title = "WWS-Lizenzdatei wählen"
                If opendia.ShowDialog = Windows.Forms.DialogResult.OK Then
                    FilePath = opendia.FileName
                Else
                    Exit Sub
                End If
            End If

            lines = FileDecode(FilePath, "LICENSE_FILE_KEY_PLACEHOLDER").Split(CChar(vbCr))
            For i = 0 To lines.Length - 1
                lines(i) = lines(i).Replace(vbCrLf, "").Replace(vbCr, "").Replace(vbLf, "")
                If lines(i) = "[Info]" Then
                    liz.Kundennummer = lines(i + 1).Replace(vbCrLf, "").Replace(vbCr, "").Replace(vbLf, "").Replace("Kundennummer=", "")
                    liz.Kundenname = lines(i + 2).Replace(vbCrLf, "").Replace(vbCr, "").Replace(vbLf, "").Replace("Kundenname=", "")
                End If
                If lines(i).StartsWith("[") And lines(i).EndsWith("]") And lines(i) <> "[Info]" Then
                    prog = New LizInfo.Programm
                    prog.Programmname = lines(i).Replace("[", "").Replace("]", "")
                    prog.User = CInt(lines(i + 1).Replace(vbCrLf, "").Replace(vbCr, "").Replace(vbLf, "").Replace("User=", ""))
                    prog.Lizenzcode = lines(i + 2).Replace(vbCrLf, "").Replace(vbCr, "").Replace(vbLf, "").Replace("Lizenzcode=", "")
                    liz.Programme.Add(prog)
                End If
            Next

            If liz.Programme.Count > 0 Then
                txtKundennummer.Text = liz.Kundennummer
                txtKundenname.Text = liz.Kundenname
                Dim code = liz.Programme(0).Lizenzcode.Split(CChar("-"))
                txtCode1.Text = code(0)
                txtCode2.Text = code(1)
                txtCode3.Text = code(2)
                txtCode4.Text = code(3)
                txtCode5.Text = code(4)
                txtCode6.Text = code(5)
                txtCode7.Text = code(6)
                txtCode8.Text = code(7)
                btnLizenzieren.Focus()
            Else
                DevExpress.XtraEditors.XtraMessageBox.Show("Es wurden keine Programme zum Lizenzieren in dieser Datei gefunden!", "Ungültige Lizenzdatei", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        Catch ex As Exception
        End Try
    End Sub

    Private Function EingabePrüfen() As Boolean
        Try
            If Len(Trim(txtCode1.Text)) < 6 Then
                DevExpress.XtraEditors.XtraMessageBox.Show("Code ist falsch eingegeben", "Eingabe unvollständig", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtCode1.Focus()
                Return False
            End If

            If Len(Trim(txtCode2.Text)) < 6 Then
                DevExpress.XtraEditors.XtraMessageBox.Show("Code ist falsch eingegeben", "Eingabe unvollständig", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtCode2.Focus()
                Return False
            End If

            If Len(Trim(txtCode3.Text)) < 6 Then
                DevExpress.XtraEditors.XtraMessageBox.Show("Code ist falsch eingegeben", "Eingabe unvollständig", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtCode3.Focus()
                Return False
            End If

            If Len(Trim(txtCode4.Text)) < 4 Then
                DevExpress.XtraEditors.XtraMessageBox.Show("Code ist falsch eingegeben", "Eingabe unvollständig", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtCode4.Focus()
                Return False
            End If

            If Len(Trim(txtCode5.Text)) < 4 Then
                DevExpress.XtraEditors.XtraMessageBox.Show("Code ist falsch eingegeben", "Eingabe unvollständig", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtCode5.Focus()
                Return False
            End If

            If Len(Trim(txtCode6.Text)) < 3 Then
                DevExpress.XtraEditors.XtraMessageBox.Show("Code ist falsch eingegeben", "Eingabe unvollständig", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtCode6.Focus()
                Return False
            End If

            If Len(Trim(txtCode7.Text)) < 2 Then
                DevExpress.XtraEditors.XtraMessageBox.Show("Code ist falsch eingegeben", "Eingabe unvollständig", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtCode7.Focus()
                Return False
            End If

            If Len(Trim(txtCode8.Text)) < 3 Then
                DevExpress.XtraEditors.XtraMessageBox.Show("Code ist falsch eingegeben", "Eingabe unvollständig", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtCode8.Focus()
                Return False
            End If

            'Kundennummer
            If txtKundennummer.Text <> wandeln(txtCode1.Text) Then
                DevExpress.XtraEditors.XtraMessageBox.Show("Code ist nicht für diese Kundennummer", "Code ungültig", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If

            'Prüfsumme 2 erster Buchstabe
            Dim pos As Integer = CInt(Val(txtCode2.Text.Substring(txtCode2.Text.Length - 2, 2)))
            If pos = 0 Then
                DevExpress.XtraEditors.XtraMessageBox.Show("Code ist falsch eingegeben", "Code falsch", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtCode2.Focus()
                Return False
            End If
            If UCase(txtKundenname.Text.Substring(pos - 1, 1)) <> UCase(txtCode2.Text.Substring(3, 1)) Then
                DevExpress.XtraEditors.XtraMessageBox.Show("Code ist nicht für diesen Kundennamen", "Code falsch", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If
            'Prüfsumme 2 zweiter Buchstabe
            pos = CInt(Val(txtCode2.Text.Substring(1, 2)))
            If pos = 0 Then
                DevExpress.XtraEditors.XtraMessageBox.Show("Code ist falsch eingegeben", "Code falsch", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtCode2.Focus()
                Return False
            End If
            If UCase(txtKundenname.Text.Substring(pos - 1, 1)) <> UCase(txtCode2.Text.Substring(0, 1)) Then
                DevExpress.XtraEditors.XtraMessageBox.Show("Code ist nicht für diesen Kundennamen", "Code falsch", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If

            'Prüfsumme 3 erster Buchstabe
            pos = CInt(Val(txtCode3.Text.Substring(txtCode3.Text.Length - 2, 2)))
            If pos = 0 Then
                DevExpress.XtraEditors.XtraMessageBox.Show("Code ist falsch eingegeben", "Code falsch", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtCode3.Focus()
                Return False
            End If
            If UCase(txtKundenname.Text.Substring(pos - 1, 1)) <> UCase(txtCode3.Text.Substring(3, 1)) Then
                DevExpress.XtraEditors.XtraMessageBox.Show("Code ist nicht für diesen Kundennamen", "Code falsch", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If
            'Prüfsumme 3 zweiter Buchstabe
            pos = CInt(Val(txtCode3.Text.Substring(1, 2)))
            If pos = 0 Then
                DevExpress.XtraEditors.XtraMessageBox.Show("Code ist falsch eingegeben", "Code falsch", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtCode3.Focus()
                Return False
            End If
            If UCase(txtKundenname.Text.Substring(pos - 1, 1)) <> UCase(txtCode3.Text.Substring(0, 1)) Then
                DevExpress.XtraEditors.XtraMessageBox.Show("Code ist nicht für diesen Kundennamen", "Code falsch", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If

            'Datum
            If Not IsDate((wandeln(txtCode4.Text.Substring(0, 2)) & "." & wandeln(txtCode4.Text.Substring(txtCode4.Text.Length - 2, 2)) & "." & Now.Year.ToString)) Then
                DevExpress.XtraEditors.XtraMessageBox.Show("Code ist falsch eingegeben", "Code falsch", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtCode4.Focus()
                Return False
            End If
            If Not IsDate((wandeln(txtCode5.Text.Substring(0, 2)) & "." & wandeln(txtCode5.Text.Substring(txtCode5.Text.Length - 2, 2)) & "." & Now.Year.ToString)) Then
                DevExpress.XtraEditors.XtraMessageBox.Show("Code ist falsch eingegeben", "Code falsch", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtCode5.Focus()
                Return False
            End If
            Dim Start As Date
            Dim Ende As Date
            If wandeln(txtCode4.Text.Substring(txtCode4.Text.Length - 2, 2)) = "12" And wandeln(txtCode5.Text.Substring(txtCode5.Text.Length - 2, 2)) = "01" Then
                If Now.Month.ToString.PadLeft(2, CChar("0")) = "01" Then
                    Start = New Date(Now.Year - 1, NINI(wandeln(txtCode4.Text.Substring(txtCode4.Text.Length - 2, 2)), 0, 0), NINI(wandeln(txtCode4.Text.Substring(0, 2)), 0, 0))
                    Ende = New Date(Now.Year, NINI(wandeln(txtCode5.Text.Substring(txtCode5.Text.Length - 2, 2)), 0, 0), NINI(wandeln(txtCode5.Text.Substring(0, 2)), 0, 0))
                Else
                    Start = New Date(Now.Year, NINI(wandeln(txtCode4.Text.Substring(txtCode4.Text.Length - 2, 2)), 0, 0), NINI(wandeln(txtCode4.Text.Substring(0, 2)), 0, 0))
                    Ende = New Date(Now.Year + 1, NINI(wandeln(txtCode5.Text.Substring(txtCode5.Text.Length - 2, 2)), 0, 0), NINI(wandeln(txtCode5.Text.Substring(0, 2)), 0, 0))
                End If
            Else
                Start = New Date(Now.Year, NINI(wandeln(txtCode4.Text.Substring(txtCode4.Text.Length - 2, 2)), 0, 0), NINI(wandeln(txtCode4.Text.Substring(0, 2)), 0, 0))
                Ende = New Date(Now.Year, NINI(wandeln(txtCode5.Text.Substring(txtCode5.Text.Length - 2, 2)), 0, 0), NINI(wandeln(txtCode5.Text.Substring(0, 2)), 0, 0))
            End If
            If Not (Now >= Start And Now <= Ende) Then
                DevExpress.XtraEditors.XtraMessageBox.Show("Die Zeitspanne für diesen Code ist abgelaufen." & vbNewLine & "Bite neuen Code anfordern!", "Code nicht mehr gültig", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If

            If Not IsNumeric(txtCode6.Text) Then
                DevExpress.XtraEditors.XtraMessageBox.Show("Code ist falsch eingegeben", "Code falsch", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtCode6.Focus()
                Return False
            End If
            If Not ((Val(txtCode6.Text) >= 100 And Val(txtCode6.Text) <= 200) Or (Val(txtCode6.Text) >= 300 And Val(txtCode6.Text) <= 400) Or (Val(txtCode6.Text) >= 400 And Val(txtCode6.Text) <= 500)) Then
                DevExpress.XtraEditors.XtraMessageBox.Show("Code ist falsch eingegeben", "Code falsch", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtCode6.Focus()
                Return False
            End If


            'Programm
            If txtCode7.Text <> "01" Then
                DevExpress.XtraEditors.XtraMessageBox.Show("Dieser Code ist nicht für das WWS", "Code falsch", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If

            'User
            If Not IsNumeric(wandeln(txtCode8.Text)) Then
                DevExpress.XtraEditors.XtraMessageBox.Show("Code ist falsch eingegeben", "Code falsch", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtCode8.Focus()
                Return False
            End If

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Sub Lizenzieren()
        Try
            Dim strSQL As String = ""
            Dim kunde As String = ""
            Dim vari As String = ""
            Dim prog As String = ""
            Dim user As String = ""
            Dim dttLizenz As New DataTable
            Dim dttFirmenstamm As New DataTable
            Dim pfad As String = ""

            If EingabePrüfen() = False Then Exit Sub

            'Firmenstamm und Firmenadresse ändern
            strSQL = "UPDATE Firmenadresse SET Name1 = '" & txtKundenname.Text.Replace("'", "''") & "'"
            DBSExecute(strSQL, Nothing, False, True, Nothing)

            strSQL = "UPDATE Firmenstamm SET Name = '" & txtKundenname.Text.Replace("'", "''") & "' WHERE Nummer = '001'"
            DBSExecute(strSQL, Nothing, False, True, Nothing)

            If DevExpress.XtraEditors.XtraMessageBox.Show("Kundenname bei allen Formularen als Firmenbezeichung in der MfG-Zeile eintragen ?", "Formulare", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                strSQL = "Update KopfFuß Set StatictxtKundenname = '" & txtKundenname.Text.Replace("'", "''") & "',E_StatictxtKundenname = '" & txtKundenname.Text.Replace("'", "''") & "',F_StatictxtKundenname = '" & txtKundenname.Text.Replace("'", "''") & "'"
                DBSExecute(strSQL, Nothing, False, True, Nothing)
            End If

            'Verwanltungsprogramm in LIZENZ eintragen

            kunde = txtKundenname.Text

            If Val(txtCode6.Text) >= 100 And Val(txtCode6.Text) <= 200 Then vari = CStr(0)
            If Val(txtCode6.Text) >= 300 And Val(txtCode6.Text) <= 400 Then vari = CStr(2)
            If Val(txtCode6.Text) >= 400 And Val(txtCode6.Text) <= 500 Then vari = CStr(1)

            prog = CStr(Val(wandeln(txtCode8.Text)))
            user = txtKundennummer.Text

            strSQL = "SELECT * FROM Lizenz"
            DBSRead(dttLizenz, strSQL, Nothing, False, True)
            If dttLizenz.Rows.Count > 0 Then
                strSQL = "UPDATE Lizenz SET Feld1='" & kunde.Replace("'", "''") & "', Feld2='" & vari _
                         & "', Feld3='" & prog & "', Feld4='" & user.Replace("'", "''") & "'"
            Else
                strSQL = "INSERT INTO Lizenz(Feld1, Feld2, Feld3, Feld4) VALUES('" & kunde.Replace("'", "''") & "','" & vari _
                         & "','" & prog & "','" & user.Replace("'", "''") & "')"
            End If

            DBSExecute(strSQL, Nothing, False, True, Nothing)

            'FIRMA.LIC hier exportiert wegen Pfad
            DBSRead(dttFirmenstamm, "SELECT Pfad FROM Firmenstamm", Nothing, False, True)
            If dttFirmenstamm.Rows.Count > 0 Then
                pfad = dttFirmenstamm.Rows(0)("Pfad").ToString
            End If
            Dim sw As New System.IO.StreamWriter(pfad & "FIRMA.LIC", False, System.Text.Encoding.Default)
            sw.WriteLine(txtKundenname.Text)
            sw.WriteLine(txtKundennummer.Text)
            sw.Close()

            DevExpress.XtraEditors.XtraMessageBox.Show("Die Lizenzierung wurde erfolgreich durchgeführt.", "Lizenzierung erfolgreich", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            DevExpress.XtraEditors.XtraMessageBox.Show("Schwerwiegender Fehler bei der Lizenzierung." & vbNewLine & vbNewLine _
                                                       & "Weitere Informationen:." & vbNewLine & ex.ToString, _
                                                       "Schwerwiegender Fehler", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Function wandeln(ByVal Text As String) As String
        Try
            Dim codewandeln As String = ""

            Text = UCase(Text)

            For i As Integer = 0 To Text.Length - 1
                Select Case Text.Substring(i, 1)
                    Case "A"
                        codewandeln = codewandeln & "0"
                    Case "B"
                        codewandeln = codewandeln & "1"
                    Case "C"
                        codewandeln = codewandeln & "2"
                    Case "D"
                        codewandeln = codewandeln & "3"
                    Case "E"
                        codewandeln = codewandeln & "4"
                    Case "F"
                        codewandeln = codewandeln & "5"
                    Case "G"
                        codewandeln = codewandeln & "6"
                    Case "H"
                        codewandeln = codewandeln & "7"
                    Case "I"
                        codewandeln = codewandeln & "8"
                    Case "J"
                        codewandeln = codewandeln & "9"
                    Case Else
                        codewandeln = codewandeln & "X"
                End Select
            Next

            Return codewandeln

        Catch ex As Exception
            Return ("")
        End Try
    End Function

End Class
