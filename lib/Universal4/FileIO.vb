' Universal4.FileIO: the maker's file library (written from its callers in 001-007): INI files, the
' program's own settings file, a per-user config store, text files and the error log.
Imports System.IO
Imports System.Text

Namespace Universal4

    Public Module FileIO

        ''' <summary>Zeichensatz für INI- und Textdateien; beim Lesen hat eine Byte-Order-Mark Vorrang.</summary>
        Public Enum TextEncodings
            [Default] = 0
            Standard = 0
            ANSI = 1
            Windows_1252 = 1
            UTF8 = 2
            Unicode = 3
        End Enum

        Private Function Zeichensatz(Encoding As TextEncodings) As System.Text.Encoding
            Select Case Encoding
                Case TextEncodings.UTF8 : Return New UTF8Encoding(True)
                Case TextEncodings.Unicode : Return New UnicodeEncoding(False, True)
                Case Else : Return System.Text.Encoding.GetEncoding(1252)
            End Select
        End Function

        ''' <summary>Ordner des Programms (beim Testlauf der des Test-Hosts).</summary>
        Private Function Programmordner() As String
            Return AppDomain.CurrentDomain.BaseDirectory
        End Function

        ''' <summary>Pfade mit "\" (wie unter Windows geschrieben) auch unter Mono/Linux.</summary>
        Private Function Pfad(FileName As String) As String
            If FileName Is Nothing OrElse Path.DirectorySeparatorChar = "\"c Then Return FileName
            Return FileName.Replace("\"c, Path.DirectorySeparatorChar)
        End Function

        Private Function Programmname() As String
            Dim asm = If(Reflection.Assembly.GetEntryAssembly(), Reflection.Assembly.GetExecutingAssembly())
            Return Path.GetFileNameWithoutExtension(asm.Location)
        End Function

#Region "INI"
        ''' <summary>Liest Key aus Section der INI-Datei; DefaultValue, wenn nicht vorhanden.</summary>
        Public Function INIRead(FileName As String, Section As String, Key As String, DefaultValue As Object, Optional Encoding As TextEncodings = TextEncodings.Default, Optional Trimmen As Boolean = True, Optional DefaultSchreiben As Boolean = False) As Object
            Try
                Dim Zeilen = INIZeilen(FileName, Encoding)
                Dim i = INISuchen(Zeilen, Section, Key, Nothing)
                If i >= 0 Then
                    Dim Wert = Zeilen(i).Substring(Zeilen(i).IndexOf("="c) + 1)
                    Return If(Trimmen, Wert.Trim, Wert)
                End If
                If DefaultSchreiben Then INIWrite(FileName, Section, Key, DefaultValue, Encoding)
            Catch ex As Exception
                WriteErrorLog(ex, FileName)
            End Try
            Return DefaultValue
        End Function

        ''' <summary>Schreibt Key=Value in Section der INI-Datei (legt Datei und Abschnitt an).</summary>
        Public Sub INIWrite(FileName As String, Section As String, Key As String, Value As Object, Optional Encoding As TextEncodings = TextEncodings.Default, Optional Trimmen As Boolean = True, Optional Reserviert As Boolean = False)
            INISchreiben(FileName, Section, Key, Value, Encoding, Trimmen)
        End Sub

        ''' <summary>Liest aus der Einstellungsdatei des Programms (&lt;Programm&gt;.ini neben der exe).</summary>
        Public Function INISRead(Section As String, Key As String, DefaultValue As Object, Optional Encoding As TextEncodings = TextEncodings.Default, Optional Trimmen As Boolean = True, Optional DefaultSchreiben As Boolean = False) As Object
            Return INIRead(INISDatei(), Section, Key, DefaultValue, Encoding, Trimmen, DefaultSchreiben)
        End Function

        ''' <summary>Schreibt in die Einstellungsdatei des Programms; True bei Erfolg.</summary>
        Public Function INISWrite(Section As String, Key As String, Value As Object, Optional Encoding As TextEncodings = TextEncodings.Default, Optional Trimmen As Boolean = True, Optional Reserviert As Boolean = False) As Boolean
            Return INISchreiben(INISDatei(), Section, Key, Value, Encoding, Trimmen)
        End Function

        Private Function INISDatei() As String
            Return Path.Combine(Programmordner(), Programmname() & ".ini")
        End Function

        Private Function INIZeilen(FileName As String, Encoding As TextEncodings) As List(Of String)
            Dim Zeilen As New List(Of String)
            FileName = Pfad(FileName)
            If Not File.Exists(FileName) Then Return Zeilen
            ' UTF-8 and Unicode are written with a byte-order mark, so a file without one is ANSI, whichever
            ' encoding this caller writes with (another caller may have rewritten the file in ANSI).
            Using sr As New StreamReader(FileName, Zeichensatz(TextEncodings.Default), True)
                Do While sr.Peek >= 0
                    Zeilen.Add(sr.ReadLine)
                Loop
            End Using
            Return Zeilen
        End Function

        ''' <summary>Zeile des Schlüssels (-1 wenn nicht vorhanden); Ende = letzte Zeile des Abschnitts (-1 wenn er fehlt).</summary>
        Private Function INISuchen(Zeilen As List(Of String), Section As String, Key As String, ByRef Ende As Integer) As Integer
            Dim Drin = False
            Ende = -1
            For i = 0 To Zeilen.Count - 1
                Dim z = Zeilen(i).Trim
                If z.StartsWith("[") AndAlso z.EndsWith("]") Then
                    Drin = String.Equals(z.Substring(1, z.Length - 2).Trim, Section, StringComparison.OrdinalIgnoreCase)
                    If Drin Then Ende = i
                ElseIf Drin Then
                    If z.Length > 0 Then Ende = i
                    Dim p = z.IndexOf("="c)
                    If p > 0 AndAlso String.Equals(z.Substring(0, p).Trim, Key, StringComparison.OrdinalIgnoreCase) Then Return i
                End If
            Next
            Return -1
        End Function

        Private Function INISchreiben(FileName As String, Section As String, Key As String, Value As Object, Encoding As TextEncodings, Trimmen As Boolean) As Boolean
            Try
                Dim Wert = If(Value Is Nothing OrElse TypeOf Value Is DBNull, "", Value.ToString)
                If Trimmen Then Wert = Wert.Trim
                Dim Zeilen = INIZeilen(FileName, Encoding)
                Dim Ende As Integer
                Dim i = INISuchen(Zeilen, Section, Key, Ende)
                If i >= 0 Then
                    Zeilen(i) = Key & "=" & Wert
                ElseIf Ende >= 0 Then
                    Zeilen.Insert(Ende + 1, Key & "=" & Wert)
                Else
                    If Zeilen.Count > 0 AndAlso Zeilen(Zeilen.Count - 1).Trim.Length > 0 Then Zeilen.Add("")
                    Zeilen.Add("[" & Section & "]")
                    Zeilen.Add(Key & "=" & Wert)
                End If
                FileName = Pfad(FileName)
                Dim Ordner = Path.GetDirectoryName(Path.GetFullPath(FileName))
                If Not Directory.Exists(Ordner) Then Directory.CreateDirectory(Ordner)
                File.WriteAllLines(FileName, Zeilen, Zeichensatz(Encoding))
                Return True
            Catch ex As Exception
                WriteErrorLog(ex, FileName)
                Return False
            End Try
        End Function
#End Region

#Region "Config"
        Private Function ConfigDatei() As String
            Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), Programmname(), "Config.ini")
        End Function

        ''' <summary>Liest einen Wert aus dem Konfigurationsspeicher des Benutzers für dieses Programm.</summary>
        Public Function ConfigSRead(Section As String, Key As String, DefaultValue As String) As String
            Return CStr(INIRead(ConfigDatei(), Section, Key, DefaultValue, TextEncodings.UTF8))
        End Function

        ''' <summary>Schreibt einen Wert in den Konfigurationsspeicher des Benutzers für dieses Programm.</summary>
        Public Sub ConfigSWrite(Section As String, Key As String, Value As String)
            INISchreiben(ConfigDatei(), Section, Key, Value, TextEncodings.UTF8, True)
        End Sub
#End Region

#Region "Dateien"
        ''' <summary>Liest eine Textdatei; Laenge > 0 begrenzt die Zahl der Zeichen, BOMErkennen lässt eine Byte-Order-Mark den Zeichensatz bestimmen.</summary>
        Public Function FileRead(FileName As String, Optional Laenge As Integer = 0, Optional Encoding As TextEncodings = TextEncodings.Default, Optional BOMErkennen As Boolean = True) As String
            Try
                Using sr As New StreamReader(Pfad(FileName), Zeichensatz(Encoding), BOMErkennen)
                    If Laenge <= 0 Then Return sr.ReadToEnd
                    Dim buf(Laenge - 1) As Char
                    Return New String(buf, 0, sr.ReadBlock(buf, 0, Laenge))
                End Using
            Catch ex As Exception
                WriteErrorLog(ex, FileName)
                Return ""
            End Try
        End Function
#End Region

#Region "Fehlerprotokoll"
        ''' <summary>Hängt die Ausnahme an das Fehlerprotokoll neben dem Programm an; zeigt sie nur, wenn ShowError.</summary>
        Public Sub WriteErrorLog(Ex As Exception, Optional Info As String = Nothing, Optional ShowError As Boolean = False, Optional LogFile As String = "ERROR.LOG", Optional Ueberschreiben As Boolean = False)
            If Ex Is Nothing Then Return
            Protokollieren(Ex.Message, If(Ex.TargetSite IsNot Nothing, Ex.TargetSite.Name, Ex.Source), Info, Ex.ToString, ShowError, LogFile, Ueberschreiben)
        End Sub

        ''' <summary>Hängt eine Meldung mit Quelle an das Fehlerprotokoll an; zeigt sie nur, wenn ShowError.</summary>
        Public Sub WriteErrorLog(Message As String, Source As String, Info As Object, ShowError As Boolean, Optional LogFile As String = "ERROR.LOG", Optional Ueberschreiben As Boolean = False)
            Protokollieren(Message, Source, If(Info Is Nothing, Nothing, Info.ToString), Nothing, ShowError, LogFile, Ueberschreiben)
        End Sub

        Private Sub Protokollieren(Meldung As String, Quelle As String, Info As String, Details As String, ShowError As Boolean, LogFile As String, Ueberschreiben As Boolean)
            Try
                Dim Datei = Pfad(If(String.IsNullOrEmpty(LogFile), "ERROR.LOG", LogFile))
                If Not Path.IsPathRooted(Datei) Then Datei = Path.Combine(Programmordner(), Datei)
                Dim sb As New StringBuilder
                sb.AppendLine(New String("-"c, 80))
                sb.AppendLine(Now.ToString("yyyy-MM-dd HH:mm:ss") & "  " & Quelle)
                sb.AppendLine(Meldung)
                If Not String.IsNullOrEmpty(Info) Then sb.AppendLine("Info: " & Info)
                If Not String.IsNullOrEmpty(Details) Then sb.AppendLine(Details)
                If Ueberschreiben Then File.WriteAllText(Datei, sb.ToString, System.Text.Encoding.UTF8) Else File.AppendAllText(Datei, sb.ToString, System.Text.Encoding.UTF8)
            Catch ex As Exception
            End Try
            If ShowError Then
                Try
                    MessageBox.Show(Meldung & If(String.IsNullOrEmpty(Info), "", vbCrLf & vbCrLf & Info), If(Quelle, "Fehler"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                Catch ex As Exception
                End Try
            End If
        End Sub
#End Region

    End Module

End Namespace
