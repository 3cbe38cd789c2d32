' Own code of Plantafel4 (missing type, gaps.md §7.7): the FTP password as it is kept in the INI ([FTP] Kennwort).
Imports System.Security.Cryptography
Imports System.Text

Namespace Global.Plantafel4

    ''' <summary>
    ''' Encrypts the FTP password for the INI file and decrypts it again (AES, a fresh IV in front, Base64).
    ''' The key is derived from the program's own fixed text plus the given key; it keeps the password
    ''' out of plain sight only.
    ''' </summary>
    Public Class Kennwort

        Private Const Grundschlüssel As String = "Plantafel4.FTP.Kennwort"

        Public Shared Function Verschlüsseln(Text As String, Key As String) As String
            Using aes = Schlüssel(Key), enc = aes.CreateEncryptor()
                Dim b = Encoding.UTF8.GetBytes(If(Text, ""))
                Return Convert.ToBase64String(aes.IV.Concat(enc.TransformFinalBlock(b, 0, b.Length)).ToArray())
            End Using
        End Function

        ''' <summary>Reverses Verschlüsseln; nothing saved gives "".</summary>
        Public Shared Function Entschlüsseln(Text As String, Key As String) As String
            If String.IsNullOrEmpty(Text) Then Return ""
            Dim b = Convert.FromBase64String(Text)
            Using aes = Schlüssel(Key)
                aes.IV = b.Take(16).ToArray()
                Using dec = aes.CreateDecryptor()
                    Return Encoding.UTF8.GetString(dec.TransformFinalBlock(b, 16, b.Length - 16))
                End Using
            End Using
        End Function

        Private Shared Function Schlüssel(Key As String) As Aes
            Dim aes = System.Security.Cryptography.Aes.Create()
            Using sha = SHA256.Create()
                aes.Key = sha.ComputeHash(Encoding.UTF8.GetBytes(Grundschlüssel & Key))
            End Using
            Return aes
        End Function

    End Class

End Namespace
