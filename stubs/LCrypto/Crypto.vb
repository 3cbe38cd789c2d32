' Stand-in for the maker's licence crypto BAU_LCrypto4 / SELDARIO_LCrypto4: its keys and method are not in the code, so it decodes nothing and encodes nothing; every licence check resting on it refuses.
Namespace BAU_LCrypto4

    Public Module Crypto

        ''' <summary>Kein Schlüssel vorhanden: es wird kein Lizenzcode erzeugt.</summary>
        Public Function KeyEncode(Text As String, Key As String) As String
            Throw New NotSupportedException("Lizenzverschlüsselung nicht vorhanden")
        End Function

        ''' <summary>Kein Schlüssel vorhanden: ein Lizenzcode ergibt keinen Klartext.</summary>
        Public Function KeyDecode(Code As String, Key As String) As String
            Return ""
        End Function

        ''' <summary>Kein Schlüssel vorhanden: eine Lizenzdatei ergibt keinen Klartext.</summary>
        Public Function FileDecode(FilePath As String, Key As String) As String
            Return ""
        End Function

    End Module

End Namespace

Namespace SELDARIO_LCrypto4

    Public Module Crypto

        Public Function KeyEncode(Text As String, Key As String) As String
            Return BAU_LCrypto4.Crypto.KeyEncode(Text, Key)
        End Function

        Public Function KeyDecode(Code As String, Key As String) As String
            Return BAU_LCrypto4.Crypto.KeyDecode(Code, Key)
        End Function

        Public Function FileDecode(FilePath As String, Key As String) As String
            Return BAU_LCrypto4.Crypto.FileDecode(FilePath, Key)
        End Function

    End Module

End Namespace
