' Stand-in for Rebex.Net.Sftp (SFTP client), handing on to SSH.NET (Renci.SshNet).
Imports System.IO
Imports Renci.SshNet
Imports Renci.SshNet.Common

Namespace Rebex.Net

    Public Enum SftpState
        Disconnected = 0
        Connected = 1
    End Enum

    Public Class SftpTransferProgressChangedEventArgs
        Inherits EventArgs

        Public Sub New(bytesSinceLastEvent As Long)
            Me.BytesSinceLastEvent = bytesSinceLastEvent
        End Sub

        ''' <summary>Bytes sent since the previous progress event.</summary>
        Public ReadOnly Property BytesSinceLastEvent As Long
    End Class

    ''' <summary>
    ''' SFTP client: Connect reads the server's host key, Login opens the SSH.NET session with that
    ''' host key and the password, the file calls go to that session.
    ''' </summary>
    Public Class Sftp
        Implements IDisposable

        Private _host As String
        Private _port As Integer
        Private _client As SftpClient

        Public Event TransferProgressChanged As EventHandler(Of SftpTransferProgressChangedEventArgs)

        Public ReadOnly Property Settings As New SftpSettings

        ''' <summary>Host-key fingerprint of the connected server ("SHA256:" and base64, as OpenSSH shows it).</summary>
        Public ReadOnly Property Fingerprint As String

        Public ReadOnly Property State As SftpState = SftpState.Disconnected

        Public ReadOnly Property IsConnected As Boolean
            Get
                Return _State <> SftpState.Disconnected
            End Get
        End Property

#Region "Connect / Login / Disconnect"
        ''' <summary>Reaches the server and takes its host key; throws when the server cannot be reached.</summary>
        Public Sub Connect(serverName As String, serverPort As Integer)
            Disconnect()
            Dim fp As String = Nothing
            Using probe As New SftpClient(New ConnectionInfo(serverName, serverPort, "-", New NoneAuthenticationMethod("-")))
                AddHandler probe.HostKeyReceived, Sub(s, e)
                                                      fp = "SHA256:" & e.FingerPrintSHA256
                                                      e.CanTrust = False
                                                  End Sub
                Try
                    probe.Connect()
                Catch ex As SshConnectionException When fp IsNot Nothing
                    ' Refused on purpose after the host key was read.
                End Try
            End Using
            _host = serverName
            _port = serverPort
            _Fingerprint = fp
            _State = SftpState.Connected
        End Sub

        ''' <summary>Password login on the server reached by Connect; throws when refused.</summary>
        Public Sub Login(userName As String, password As String)
            If _State = SftpState.Disconnected Then Throw New InvalidOperationException("Not connected.")
            Dim client As New SftpClient(New ConnectionInfo(_host, _port, userName, New PasswordAuthenticationMethod(userName, password)))
            ' The session must reach the same server whose fingerprint Connect showed.
            AddHandler client.HostKeyReceived, Sub(s, e) e.CanTrust = ("SHA256:" & e.FingerPrintSHA256 = _Fingerprint)
            Try
                client.Connect()
            Catch
                client.Dispose()
                Throw
            End Try
            _client = client
        End Sub

        Public Sub Disconnect()
            If _client IsNot Nothing Then _client.Dispose()
            _client = Nothing
            _State = SftpState.Disconnected
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Disconnect()
        End Sub
#End Region

#Region "Files"
        Private ReadOnly Property Client As SftpClient
            Get
                If _client Is Nothing Then Throw New InvalidOperationException("Not logged in.")
                Return _client
            End Get
        End Property

        Public Sub ChangeDirectory(path As String)
            Client.ChangeDirectory(path)
        End Sub

        ''' <summary>Uploads a local file (overwriting the remote one); returns the bytes sent.</summary>
        Public Function PutFile(localPath As String, remotePath As String) As Long
            Dim total As Long = 0
            Using src = File.OpenRead(localPath), dst = Client.Create(remotePath)
                Dim buffer(32767) As Byte
                Dim n = src.Read(buffer, 0, buffer.Length)
                While n > 0
                    dst.Write(buffer, 0, n)
                    total += n
                    RaiseEvent TransferProgressChanged(Me, New SftpTransferProgressChangedEventArgs(n))
                    n = src.Read(buffer, 0, buffer.Length)
                End While
            End Using
            Return total
        End Function

        Public Function FileExists(remotePath As String) As Boolean
            Return Client.Exists(remotePath)
        End Function

        Public Sub Rename(fromPath As String, toPath As String)
            Client.RenameFile(fromPath, toPath)
        End Sub
#End Region

    End Class

End Namespace
