' Stand-in for the maker's version server: runs Server (see Server.vb) until the process ends.
'   mono VersionServer.exe <port> <versionsdatei> <zertifikat.pfx>
Module Programm
    Sub Main(args As String())
        If args.Length < 3 Then
            Console.Error.WriteLine("VersionServer.exe <port> <versionsdatei> <zertifikat.pfx>")
            Environment.Exit(2)
        End If
        Dim Server As New Server(args(1), args(2), CInt(args(0)))
        Server.Start()
        Console.WriteLine("127.0.0.1:" & Server.Port)
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub
End Module
