' SELDARIO_VB4: the maker's number, text and database helpers (written from their caller, 006 Grid.vb).
Imports Universal4.Database

Namespace SELDARIO_VB4

    Public Module MyZahlen

        ''' <summary>True = 1, False = 0; IfInvalid, wenn der Wert kein Wahrheitswert ist (wie Universal4.modFunctions).</summary>
        Public Function BooleanToByte(Value As Object, Optional IfInvalid As Integer = 0) As Byte
            Return Universal4.modFunctions.BooleanToByte(Value, IfInvalid)
        End Function

        ''' <summary>0 = False, sonst True; IfInvalid, wenn der Wert keine Zahl ist.</summary>
        Public Function ByteToBoolean(Value As Object, Optional IfInvalid As Boolean = False) As Boolean
            Try
                If Value Is Nothing OrElse TypeOf Value Is DBNull Then Return IfInvalid
                Return CDbl(Value) <> 0
            Catch ex As Exception
                Return IfInvalid
            End Try
        End Function

        ''' <summary>Ganzzahliger Teil von Value; IfInvalid, wenn er nicht in eine Integer passt.</summary>
        Public Function MyInt(Value As Double, Optional IfInvalid As Integer = 0) As Integer
            Try
                Return CInt(Math.Truncate(Value))
            Catch ex As Exception
                Return IfInvalid
            End Try
        End Function

    End Module

    Public Module MyDatenbank

        ''' <summary>Nächste freie ID (MAX + 1, 1 bei leerer Tabelle) von TableName.IDField auf der gemeinsamen Verbindung; IfError bei einem Fehler.</summary>
        Public Function NewID(TableName As String, IDField As String, Optional IfError As Integer = -1) As Integer
            Dim dt As DataTable = Nothing
            If Not DBSRead(dt, "SELECT MAX(" & IDField & ") AS MaxID FROM " & TableName) OrElse dt.Rows.Count = 0 Then Return IfError
            Return NINI(dt.Rows(0)("MaxID"), 0, IfError) + 1
        End Function

    End Module

    Public Module MyText

        ''' <summary>Count Leerzeichen als Abstand, danach einmal das Trennzeichen Character.</summary>
        Public Function Leerzeichen(Count As Integer, Optional Character As String = " ") As String
            Return New String(" "c, Math.Max(Count, 0)) & Character
        End Function

    End Module

End Namespace
