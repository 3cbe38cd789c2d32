' Universal4 (the maker's library written from its callers): converters, weeks, INI files, error log.
Imports System.IO
Imports Universal4.Database
Imports Universal4.FileIO
Imports Universal4.Functions

Public Class Universal4Tests

    <Fact>
    Public Sub NIN_Umwandlungen()
        ' DBNull and Nothing give the null default, unreadable text the invalid default.
        Assert.Equal({"n", "n", "e", "abc"}, {NINS(DBNull.Value, "n", "e"), NINS(Nothing, "n", "e"), NINS("", "n", "e"), NINS("abc", "n", "e")})
        ' "x1" cannot be read as a number and gives the invalid default 2, while the Long 42 and
        ' the text "42" both give 42.
        Assert.Equal({1, 1, 2, 42, 42}, {NINI(DBNull.Value, 1, 2), NINI(Nothing, 1, 2), NINI("x1", 1, 2), NINI("42", 1, 2), NINI(42L, 1, 2)})
        ' NIND follows the same rule: null gives 1, the word "zwei" gives the invalid default 2,
        ' and the Decimal 2.5 passes through unchanged.
        Assert.Equal({1.0, 1.0, 2.0, 2.5}, {NIND(DBNull.Value, 1, 2), NIND(Nothing, 1, 2), NIND("zwei", 1, 2), NIND(2.5D, 1, 2)})
        ' NINB has only one default, used for both null and unreadable text; "False" is read as
        ' False, and the number 1 gives True even when the default is False.
        Assert.Equal({True, True, True, False, True}, {NINB(DBNull.Value, True), NINB(Nothing, True), NINB("vielleicht", True), NINB("False", True), NINB(1, False)})
        Dim d As New Date(2024, 5, 6, 13, 45, 0)
        ' Without a time type NINT keeps only the date part (d.Date), and EnumTimeType.DateTime
        ' keeps the time as well; an unreadable text gives Date.MinValue.
        Assert.Equal({Date.MinValue, Date.MinValue, d.Date, d}, {NINT(DBNull.Value), NINT("kein Datum"), NINT(d), NINT(d, Nothing, EnumTimeType.DateTime)})
    End Sub

    <Fact>
    Public Sub Kalenderwoche_am_Jahreswechsel()
        ' ISO weeks: 3 Jan 2021 still belongs to week 53 of 2020, 30 Dec 2024 already to week 1 of 2025.
        Assert.Equal("202053", DBKW(New Date(2021, 1, 3)))
        Assert.Equal("202101", DBKW(New Date(2021, 1, 4)))
        Assert.Equal("202501", DBKW(New Date(2024, 12, 30)))
        ' KW with True separates the year and the week with a slash, whereas DBKW joins them into
        ' six digits.
        Assert.Equal("2025/01", KW(New Date(2024, 12, 30), True))
        ' Because DBKW puts the year first and pads the week to two digits, ordinal string
        ' comparison follows time across the year change.
        Assert.True(DBKW(New Date(2024, 12, 22)) < DBKW(New Date(2024, 12, 30)))
    End Sub

    <Fact>
    Public Sub INI_schreiben_und_lesen_in_jedem_Zeichensatz()
        ' The same write and read sequence runs once for each supported encoding, each time in a
        ' new file.
        For Each enc In {TextEncodings.Default, TextEncodings.ANSI, TextEncodings.UTF8, TextEncodings.Unicode}
            Dim Name = "u4_" & Guid.NewGuid.ToString("N") & ".ini"
            Dim Datei = Path.Combine(Path.GetTempPath(), Name)
            ' The program names its INI files as on Windows: folder & "\" & name.
            Dim WinDatei = Path.GetTempPath().TrimEnd("/"c, "\"c) & "\" & Name
            Try
                INIWrite(WinDatei, "FTP", "Server", "Größe ä", enc, True, False)
                INIWrite(WinDatei, "FTP", "Port", 21, enc, True, False)
                INIWrite(WinDatei, "Anzeige", "Geändert", True, enc, True, False)
                ' Writing Server a second time replaces its value, so the file ends with two
                ' section lines and three key lines, which makes the 5 counted below.
                INIWrite(WinDatei, "FTP", "Server", "Straße", enc, True, False)
                Assert.Equal("Straße", INIRead(WinDatei, "FTP", "Server", "", enc, True, False))
                ' Sections and keys are found regardless of case, since "ftp" and "PORT" read the
                ' value written under "FTP" and "Port".
                Assert.Equal(21, NINI(INIRead(WinDatei, "ftp", "PORT", 0, enc, True, False)))
                Assert.True(NINB(INIRead(WinDatei, "Anzeige", "Geändert", False, enc, True, False)))
                ' A key that is missing returns the default that was passed in.
                Assert.Equal("fehlt", INIRead(WinDatei, "FTP", "Benutzer", "fehlt", enc, True, False))
                Assert.Equal(5, File.ReadAllLines(Datei).Count(Function(z) z.Trim.Length > 0))
                ' The file is in the chosen encoding: BOM for UTF-8/UTF-16, "ß" as the single byte DF in Windows-1252.
                Dim Bytes = File.ReadAllBytes(Datei)
                Select Case enc
                    Case TextEncodings.UTF8 : Assert.Equal(New Byte() {&HEF, &HBB, &HBF}, Bytes.Take(3))
                    Case TextEncodings.Unicode : Assert.Equal(New Byte() {&HFF, &HFE}, Bytes.Take(2))
                    ' Both Default and ANSI must write "ß" as the single byte DF.
                    Case Else : Assert.Contains(CByte(&HDF), Bytes)
                End Select
            Finally
                File.Delete(Datei)
            End Try
        Next
        ' INISWrite and INISRead take no file name; the value written in UTF-16 is read back with
        ' Default, so reading does not depend on the encoding used for writing.
        Assert.True(INISWrite("Fehlteilliste", "NichtModal", True, TextEncodings.Unicode, True, False))
        Assert.True(NINB(INISRead("Fehlteilliste", "NichtModal", False, TextEncodings.Default, True, False), False))
    End Sub

    <Fact>
    Public Sub WriteErrorLog_haengt_an()
        Dim Datei = Path.Combine(Path.GetTempPath(), "u4_" & Guid.NewGuid.ToString("N") & ".log")
        Try
            WriteErrorLog(New InvalidOperationException("erster Fehler"), Nothing, False, Datei, False)
            WriteErrorLog("Layoutdatei fehlt", "Report", Nothing, False, Datei, False)
            Dim Text = File.ReadAllText(Datei)
            ' Both entries must land in the same file in call order, which shows the second call
            ' appended instead of overwriting.
            Assert.True(Text.IndexOf("erster Fehler") >= 0 AndAlso Text.IndexOf("erster Fehler") < Text.IndexOf("Layoutdatei fehlt"))
        Finally
            File.Delete(Datei)
        End Try
    End Sub

End Class
