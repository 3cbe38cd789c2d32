Imports Shared4
Imports System.Text.RegularExpressions

Public Class SP_Parameter
    ''' <summary>
    ''' Chooses the argument format ParameterErstellen writes; ParameterAuslesen always sets it to
    ''' NET.
    ''' </summary>
    Private _Anmeldung As SP_Anwendung.AnmeldungArt
    Private _Server As String
    Private _Datenbank As String
    Private _Benutzer As String
    Private _Passwort As String
    Private _WWSBenutzerID As Integer
    Private _WWSBenutzerName As String
    Private _WWSPasswort As String
    Private _FirmenID As String
    Private _FirmenName As String
    Private _WinAuth As Boolean

    ''' <summary>
    ''' Arguments passed on besides the login values; ParameterAuslesen fills it with every argument
    ''' it does not recognise, each trimmed.
    ''' </summary>
    Private _ZusaetzlicheParameter() As String

    Public ReadOnly Property WinAuth As Boolean
        Get
            Return _WinAuth
        End Get
    End Property

    Public ReadOnly Property FirmenName As String
        Get
            Return _FirmenName
        End Get
    End Property

    Public ReadOnly Property FirmenID As String
        Get
            Return _FirmenID
        End Get
    End Property

    Public ReadOnly Property WWSBenutzerName As String
        Get
            Return _WWSBenutzerName
        End Get
    End Property

    ''' <summary>
    ''' Only server, database, user and a positive WWSBenutzerID are required, and the password,
    ''' firm and WWS name are not checked. A parsed instance without a -sp_wws_benutzerid argument
    ''' keeps ID 0 and so fails.
    ''' </summary>
    Public Function NotwendigeLoginDatenVorhanden() As Boolean
        Return _Server IsNot Nothing AndAlso _Datenbank IsNot Nothing AndAlso _Benutzer IsNot Nothing AndAlso
               _Server.Length > 0 AndAlso _Datenbank.Length > 0 AndAlso _Benutzer.Length > 0 AndAlso _WWSBenutzerID > 0
    End Function

    Public ReadOnly Property Server As String
        Get
            Return _Server
        End Get
    End Property
    Public ReadOnly Property Datenbank As String
        Get
            Return _Datenbank
        End Get
    End Property
    Public ReadOnly Property Benutzer As String
        Get
            Return _Benutzer
        End Get
    End Property
    Public ReadOnly Property Passwort As String
        Get
            Return _Passwort
        End Get
    End Property
    Public ReadOnly Property ZusaetzlicheParameter() As String()
        Get
            Return _ZusaetzlicheParameter
        End Get
    End Property
    Public ReadOnly Property WWSBenutzerID As Integer
        Get
            Return _WWSBenutzerID
        End Get
    End Property
    Public ReadOnly Property WWSPasswort As String
        Get
            Return _WWSPasswort
        End Get
    End Property

    ''' <summary>
    ''' Used only by ParameterAuslesen, which assigns the fields directly.
    ''' </summary>
    Private Sub New()
    End Sub

    Public Sub New(Anmeldung As SP_Anwendung.AnmeldungArt, Server As String, Datenbank As String, Benutzer As String, Passwort As String, WWSBenutzerID As Integer, WWSBenutzerName As String, WWSPasswort As String, FirmenID As String, FirmenName As String, WinAuth As Boolean, ZusaetzlicheParameter As String())
        Me._Anmeldung = Anmeldung
        Me._Server = Server
        Me._Datenbank = Datenbank
        Me._Benutzer = Benutzer
        Me._Passwort = Passwort
        Me._WWSBenutzerID = WWSBenutzerID
        Me._WWSBenutzerName = WWSBenutzerName
        Me._WWSPasswort = WWSPasswort
        Me._FirmenID = FirmenID
        Me._FirmenName = FirmenName
        Me._WinAuth = WinAuth
        Me._ZusaetzlicheParameter = ZusaetzlicheParameter
    End Sub

    ''' <summary>
    ''' Builds one command-line string with the extra parameters first and the login arguments after
    ''' them, in a format chosen by _Anmeldung.
    ''' </summary>
    Public Function ParameterErstellen() As String
        Select Case Me._Anmeldung
            Case SP_Anwendung.AnmeldungArt.VB6
                ' Only the WWS name and password are sent, unencoded. With name "max", password
                ' "x" and no extras the result is " /login /wwsuser=max /wwspass=x", with a
                ' leading space because the empty extras still take the first slot.
                Dim LoginParams = {
                    String.Format("/login"),
                    String.Format("/wwsuser={0}", _WWSBenutzerName),
                    String.Format("/wwspass={0}", _WWSPasswort)
                }

                ' Extras are joined here without ArgumentQuoten, unlike the other two branches.
                Return String.Format("{0} {1}", String.Join(" ", _ZusaetzlicheParameter), String.Join(" ", LoginParams))
            Case SP_Anwendung.AnmeldungArt.NET
                ' Each value follows the "@@@" marker and is encoded with ToBase64, which
                ' ParameterAuslesen reverses with FromBase64. The winauth flag alone is written as
                ' a raw "1" or "0", which the reader compares without decoding.
                Dim LoginParams = {
                    String.Format("-sp_server=@@@{0}", _Server.ToBase64),
                    String.Format("-sp_datenbank=@@@{0}", _Datenbank.ToBase64),
                    String.Format("-sp_benutzer=@@@{0}", _Benutzer.ToBase64),
                    String.Format("-sp_passwort=@@@{0}", _Passwort.ToBase64),
                    String.Format("-sp_firmenid=@@@{0}", _FirmenID.ToBase64),
                    String.Format("-sp_firmenname=@@@{0}", _FirmenName.ToBase64),
                    String.Format("-sp_wws_benutzername=@@@{0}", _WWSBenutzerName.ToBase64),
                    String.Format("-sp_wws_benutzerid=@@@{0}", _WWSBenutzerID.ToString.ToBase64),
                    String.Format("-sp_wws_passwort=@@@{0}", _WWSPasswort.ToBase64),
                    String.Format("-sp_winauth=@@@{0}", If(_WinAuth, "1", "0"))
                }

                Return String.Format("{0} {1}", String.Join(" ", _ZusaetzlicheParameter.Select(AddressOf ArgumentQuoten)), String.Join(" ", LoginParams))
            Case Else
                ' Any other mode yields only the quoted extras, with no login arguments.
                Return String.Join(" ", _ZusaetzlicheParameter.Select(AddressOf ArgumentQuoten))
        End Select
    End Function

    Public Overrides Function ToString() As String
        Return ParameterErstellen()
    End Function

    ''' <summary>
    ''' Quotes one argument so that the usual Windows command-line splitting gives back the same
    ''' text. Null and strings without space, tab or double quote are returned unchanged, so an
    ''' empty string stays empty.
    ''' </summary>
    Public Shared Function ArgumentQuoten(s As String) As String
        If s Is Nothing OrElse s.IndexOfAny({" "c, ControlChars.Tab, """"c}) < 0 Then Return s
        ' Doubles any run of backslashes before a quote and escapes the quote. For example, say
        ' "hi" becomes say \"hi\", which is then wrapped as "say \"hi\"".
        Dim t = Regex.Replace(s, "(\\*)""", "$1$1\""")
        ' Trailing backslashes are doubled so the closing quote added next is not escaped. For
        ' example, a b\ becomes "a b\\".
        t = Regex.Replace(t, "(\\+)$", "$1$1")
        Return """" & t & """"
    End Function

    ''' <summary>
    ''' Rebuilds an instance from arguments written by the NET branch. Each argument is matched by
    ''' its prefix after leading whitespace, and the value is the text after the marker. If a key
    ''' repeats, the last occurrence wins, and absent keys leave Nothing, 0 or False.
    ''' </summary>
    Public Shared Function ParameterAuslesen(args As String()) As SP_Parameter
        Dim neu = New SP_Parameter

        Dim ParamsList = New List(Of String)
        For Each s In args
            Select Case True
                Case s.TrimStart.StartsWith("-sp_server=@@@")
                    neu._Server = Regex.Split(s, "-sp_server=@@@")(1).FromBase64
                Case s.TrimStart.StartsWith("-sp_datenbank=@@@")
                    neu._Datenbank = Regex.Split(s, "-sp_datenbank=@@@")(1).FromBase64
                Case s.TrimStart.StartsWith("-sp_benutzer=@@@")
                    neu._Benutzer = Regex.Split(s, "-sp_benutzer=@@@")(1).FromBase64
                Case s.TrimStart.StartsWith("-sp_passwort=@@@")
                    neu._Passwort = Regex.Split(s, "-sp_passwort=@@@")(1).FromBase64
                Case s.TrimStart.StartsWith("-sp_firmenid=@@@")
                    neu._FirmenID = Regex.Split(s, "-sp_firmenid=@@@")(1).FromBase64
                Case s.TrimStart.StartsWith("-sp_firmenname=@@@")
                    neu._FirmenName = Regex.Split(s, "-sp_firmenname=@@@")(1).FromBase64
                Case s.TrimStart.StartsWith("-sp_wws_benutzername=@@@")
                    neu._WWSBenutzerName = Regex.Split(s, "-sp_wws_benutzername=@@@")(1).FromBase64
                Case s.TrimStart.StartsWith("-sp_wws_benutzerid=@@@")
                    ' Integer.Parse throws when the decoded text is not an integer, which aborts
                    ' the whole parse.
                    neu._WWSBenutzerID = Integer.Parse(Regex.Split(s, "-sp_wws_benutzerid=@@@")(1).FromBase64)
                Case s.TrimStart.StartsWith("-sp_wws_passwort=@@@")
                    neu._WWSPasswort = Regex.Split(s, "-sp_wws_passwort=@@@")(1).FromBase64
                Case s.TrimStart.StartsWith("-sp_winauth=@@@")
                    ' Any value other than exactly "1" gives False.
                    neu._WinAuth = (Regex.Split(s, "-sp_winauth=@@@")(1) = "1")
                Case Else
                    ParamsList.Add(s.Trim)
            End Select
        Next

        neu._ZusaetzlicheParameter = ParamsList.ToArray()
        ' Because the result is marked NET, ParameterErstellen on it writes the -sp_ format again
        ' with the extras quoted.
        neu._Anmeldung = SP_Anwendung.AnmeldungArt.NET

        Return neu
    End Function

End Class
