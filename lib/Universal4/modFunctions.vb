' Universal4.modFunctions: the maker's small converters (written from their callers in 004).
Namespace Universal4

    Public Module modFunctions

        ''' <summary>True = 1, False = 0 (für tinyint-Spalten); IfInvalid, wenn der Wert kein Wahrheitswert ist.</summary>
        Public Function BooleanToByte(Value As Object, Optional IfInvalid As Integer = 0) As Byte
            Try
                If Value Is Nothing OrElse TypeOf Value Is DBNull Then Return CByte(IfInvalid)
                Return If(CBool(Value), CByte(1), CByte(0))
            Catch ex As Exception
                Return CByte(IfInvalid)
            End Try
        End Function

    End Module

End Namespace
