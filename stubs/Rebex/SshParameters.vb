' Stand-in for Rebex.Net's SSH settings (SftpSettings, SshParameters and their algorithm flags): kept as set.
Namespace Rebex.Net

    ''' <summary>Settings of an Sftp client.</summary>
    Public Class SftpSettings
        Public ReadOnly Property SshParameters As New SshParameters
    End Class

    ''' <summary>SSH negotiation parameters as the program sets them.</summary>
    Public Class SshParameters
        Public Property HostKeyAlgorithms As SshHostKeyAlgorithm = SshHostKeyAlgorithm.RSA Or SshHostKeyAlgorithm.DSS
        Public Property PreferredHostKeyAlgorithm As SshHostKeyAlgorithm = SshHostKeyAlgorithm.RSA
        Public Property EncryptionAlgorithms As SshEncryptionAlgorithm = SshEncryptionAlgorithm.AES
        Public Property KeyExchangeAlgorithms As SshKeyExchangeAlgorithm = SshKeyExchangeAlgorithm.DiffieHellmanGroupExchangeSHA256
    End Class

    <Flags>
    Public Enum SshHostKeyAlgorithm
        RSA = 1
        DSS = 2
    End Enum

    <Flags>
    Public Enum SshEncryptionAlgorithm
        AES = 1
    End Enum

    <Flags>
    Public Enum SshKeyExchangeAlgorithm
        DiffieHellmanGroupExchangeSHA256 = 1
    End Enum

End Namespace
