' Test helper: a private OpenSSH server (sshd) for the SFTP upload, on a free loopback port with its own
' host key and a user made for it (needs root and openssh-server). Stopped by its PID on Dispose.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets

Public Class SshdFixture
    Implements IDisposable

    Public ReadOnly Property Host As String = "127.0.0.1"
    Public ReadOnly Property Port As Integer
    Public ReadOnly Property User As String
    Public ReadOnly Property Password As String
    ''' <summary>The user's home folder: the remote folder for uploads, read locally by the test.</summary>
    Public ReadOnly Property Home As String
    ''' <summary>Fingerprint of the host key as ssh-keygen shows it ("SHA256:…").</summary>
    Public ReadOnly Property Fingerprint As String

    Private ReadOnly _dir As String
    Private ReadOnly _sshd As Process

    Public Sub New(Optional user As String = "plantafel_sftp", Optional password As String = "Sftp-Test-1")
        Me.User = user
        Me.Password = password
        _dir = Path.Combine(Path.GetTempPath(), "sshd-" & Guid.NewGuid.ToString("N").Substring(0, 8))
        Home = Path.Combine(_dir, "home")
        Directory.CreateDirectory(Home)
        Directory.CreateDirectory("/run/sshd") ' sshd's privilege separation folder

        Dim key = Path.Combine(_dir, "host_rsa")
        Run("ssh-keygen", "-q -t rsa -b 2048 -N """" -f " & key)
        Fingerprint = Run("ssh-keygen", "-l -E sha256 -f " & key & ".pub").Split(" "c)(1)

        If Run("id", "-u " & user, False) <> "" Then Run("userdel", "-f " & user, False)
        Run("useradd", "-M -d " & Home & " -s /bin/sh " & user)
        Run("chown", user & " " & Home)
        Run("chpasswd", "", True, user & ":" & password & vbLf)

        Port = FreePort()
        Dim config = Path.Combine(_dir, "sshd_config")
        File.WriteAllText(config, String.Join(vbLf, {
            "ListenAddress 127.0.0.1", "PidFile " & Path.Combine(_dir, "sshd.pid"), "AllowUsers " & user,
            "PasswordAuthentication yes", "KbdInteractiveAuthentication no", "PubkeyAuthentication no",
            "UsePAM no", "PermitRootLogin no", "StrictModes no", "Subsystem sftp internal-sftp"}) & vbLf)
        Dim log = Path.Combine(_dir, "sshd.log")
        _sshd = Process.Start(New ProcessStartInfo("/usr/sbin/sshd", String.Format("-D -f {0} -p {1} -h {2} -E {3}", config, Port, key, log)) With {.UseShellExecute = False})

        For i = 1 To 100
            If _sshd.HasExited Then Throw New InvalidOperationException("sshd stopped: " & File.ReadAllText(log))
            Try
                Using c As New TcpClient(Host, Port)
                    Return
                End Using
            Catch ex As SocketException
                Threading.Thread.Sleep(100)
            End Try
        Next
        Dispose()
        Throw New TimeoutException("sshd does not answer on port " & Port)
    End Sub

    Private Shared Function FreePort() As Integer
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        FreePort = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
    End Function

    ''' <summary>Runs a tool and returns its output; throws on a non-zero exit when check is set.</summary>
    Private Shared Function Run(file As String, args As String, Optional check As Boolean = True, Optional input As String = Nothing) As String
        Dim psi As New ProcessStartInfo(file, args) With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True, .RedirectStandardInput = input IsNot Nothing}
        Using p = Process.Start(psi)
            If input IsNot Nothing Then p.StandardInput.Write(input) : p.StandardInput.Close()
            Dim err = p.StandardError.ReadToEndAsync()
            Dim out = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            If check AndAlso p.ExitCode <> 0 Then Throw New InvalidOperationException(file & " " & args & ": " & err.Result)
            Return If(p.ExitCode = 0, out.Trim(), "")
        End Using
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            If Not _sshd.HasExited Then _sshd.Kill()
            _sshd.WaitForExit(5000)
        Catch ex As Exception
        End Try
        Run("userdel", "-f " & User, False)
        Try
            Directory.Delete(_dir, True)
        Catch ex As Exception
        End Try
    End Sub

End Class
