' Stand-in for the maker's version server (https://www.obvozasoftware.de/API/programme/versionsnummer.php?id=<n>,
' asked by EVVOVIA.SP_Anwendung.VersionsnummerOnlineVerfuegbar), which cannot be had: answers that request for each
' program ID from a version file ("<ProgrammID>=<Major>.<Minor>.<Build>.<Revision>" per line) over HTTPS on 127.0.0.1.
' Clients reach it directly (host name mapped to 127.0.0.1) or through it as their proxy (CONNECT <host>:443).
Imports System.IO
Imports System.Net
Imports System.Net.Security
Imports System.Net.Sockets
Imports System.Security.Authentication
Imports System.Security.Cryptography.X509Certificates
Imports System.Text
Imports System.Threading

Public Class Server

    Private ReadOnly _Listener As TcpListener
    Private ReadOnly _Versionsdatei As String

    ''' <summary>Das Serverzertifikat (selbst ausgestellt für www.obvozasoftware.de); Clients vertrauen genau diesem.</summary>
    Public ReadOnly Property Zertifikat As X509Certificate2

    Public ReadOnly Property Port As Integer
        Get
            Return CType(_Listener.LocalEndpoint, IPEndPoint).Port
        End Get
    End Property

    ''' <param name="Zertifikatsdatei">PKCS#12-Datei; fehlt sie, wird sie mit openssl erzeugt.</param>
    ''' <param name="Port">0 = freier Port</param>
    Public Sub New(Versionsdatei As String, Zertifikatsdatei As String, Optional Port As Integer = 0)
        _Versionsdatei = Versionsdatei
        If Not File.Exists(Zertifikatsdatei) Then ZertifikatErzeugen(Zertifikatsdatei)
        Zertifikat = New X509Certificate2(Zertifikatsdatei, Kennwort)
        _Listener = New TcpListener(IPAddress.Loopback, Port)
    End Sub

    Public Sub Start()
        _Listener.Start()
        Dim t As New Thread(AddressOf Annehmen) With {.IsBackground = True}
        t.Start()
    End Sub

    Public Sub [Stop]()
        _Listener.Stop()
    End Sub

    Private Sub Annehmen()
        Try
            Do
                Dim Client As TcpClient = _Listener.AcceptTcpClient()
                ThreadPool.QueueUserWorkItem(Sub() Bedienen(Client))
            Loop
        Catch ex As Exception
            ' Listener gestoppt
        End Try
    End Sub

    Private Sub Bedienen(Client As TcpClient)
        Try
            Using Client
                Dim Netz As NetworkStream = Client.GetStream()
                Dim Erstes(0) As Byte
                Client.Client.Receive(Erstes, 1, SocketFlags.Peek)
                If Erstes(0) = AscW("C"c) Then
                    ' Als Proxy angesprochen: den Tunnel zum Host annehmen, dann TLS auf derselben Verbindung.
                    Kopfzeilen(Netz)
                    Schreiben(Netz, "HTTP/1.1 200 Connection established" & vbCrLf & vbCrLf)
                End If
                Using Tls As New SslStream(Netz)
                    Tls.AuthenticateAsServer(Zertifikat, False, SslProtocols.Tls12, False)
                    ' Eine Anfrage nach der anderen auf derselben Verbindung, bis der Client sie schließt.
                    Do
                        Dim Kopf As String = Kopfzeilen(Tls)
                        If Not Kopf.EndsWith(vbCrLf & vbCrLf) Then Exit Do
                        Dim Version As String = Nothing
                        Dim m = RegularExpressions.Regex.Match(Kopf, "^GET /API/programme/versionsnummer\.php\?id=(\d+) ")
                        If m.Success Then Version = VersionLesen(m.Groups(1).Value)
                        If Version Is Nothing Then
                            Schreiben(Tls, "HTTP/1.1 404 Not Found" & vbCrLf & "Content-Length: 0" & vbCrLf & vbCrLf)
                        Else
                            Dim Teile = Version.Split("."c)
                            Dim Json As String = String.Format("{{""Major"":{0},""Minor"":{1},""Build"":{2},""Revision"":{3}}}", Teile(0), Teile(1), Teile(2), Teile(3))
                            Schreiben(Tls, "HTTP/1.1 200 OK" & vbCrLf & "Content-Type: application/json" & vbCrLf & "Content-Length: " & Encoding.UTF8.GetByteCount(Json) & vbCrLf & vbCrLf & Json)
                        End If
                    Loop
                End Using
            End Using
        Catch ex As Exception
            Console.Error.WriteLine(ex.Message)
        End Try
    End Sub

    ''' <summary>Version "a.b.c.d" der ProgrammID aus der Versionsdatei (bei jeder Anfrage neu gelesen), sonst Nothing.</summary>
    Private Function VersionLesen(ProgrammID As String) As String
        For Each Zeile As String In File.ReadAllLines(_Versionsdatei)
            Dim Teile = Zeile.Split("="c)
            If Teile.Length = 2 AndAlso Teile(0).Trim = ProgrammID AndAlso Teile(1).Trim.Split("."c).Length = 4 Then Return Teile(1).Trim
        Next
        Return Nothing
    End Function

    Private Shared Function Kopfzeilen(s As Stream) As String
        Dim Text As New StringBuilder
        Do Until Text.ToString.EndsWith(vbCrLf & vbCrLf)
            Dim b As Integer = s.ReadByte()
            If b < 0 Then Exit Do
            Text.Append(ChrW(b))
        Loop
        Return Text.ToString
    End Function

    Private Shared Sub Schreiben(s As Stream, Text As String)
        Dim Daten = Encoding.UTF8.GetBytes(Text)
        s.Write(Daten, 0, Daten.Length)
        s.Flush()
    End Sub

    Private Const Kennwort As String = "stand-in"

    ''' <summary>Selbst ausgestelltes Zertifikat für den Hostnamen des Versionsservers, erzeugt mit openssl.</summary>
    Private Shared Sub ZertifikatErzeugen(Datei As String)
        Dim Ordner As String = Path.GetDirectoryName(Path.GetFullPath(Datei))
        Directory.CreateDirectory(Ordner)
        Dim Schluessel As String = Path.Combine(Ordner, "versionserver.key.pem")
        Dim Zert As String = Path.Combine(Ordner, "versionserver.cert.pem")
        Openssl("req -x509 -newkey rsa:2048 -nodes -days 3650 -subj /CN=www.obvozasoftware.de -addext subjectAltName=DNS:www.obvozasoftware.de -keyout """ & Schluessel & """ -out """ & Zert & """")
        Openssl("pkcs12 -export -in """ & Zert & """ -inkey """ & Schluessel & """ -out """ & Datei & """ -passout pass:" & Kennwort & " -keypbe PBE-SHA1-3DES -certpbe PBE-SHA1-3DES -macalg sha1")
        File.Delete(Schluessel)
        File.Delete(Zert)
    End Sub

    Private Shared Sub Openssl(Argumente As String)
        Using p As Process = Process.Start(New ProcessStartInfo("openssl", Argumente) With {.UseShellExecute = False, .RedirectStandardError = True})
            Dim Fehler As String = p.StandardError.ReadToEnd()
            p.WaitForExit()
            If p.ExitCode <> 0 Then Throw New Exception("openssl " & Argumente & ": " & Fehler)
        End Using
    End Sub

End Class
