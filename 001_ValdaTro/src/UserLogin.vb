Public Class UserLogin
    ''' <summary>Doing a custom login</summary>
    ''' <param name="DBConnection">The DBConnection-Variable.</param>
    ''' <param name="IsFibuDB">FALSE=>Tablelist with wws User all others with fibu user</param>
    Public Shared Function Show(ByRef DBConnection As System.Data.IDbConnection, ByVal IsFibuDB As Boolean, Optional ByVal Caption As String = Nothing) As StructureUserLogin
        Try
            Dim DBF As New UserLoginFrom
            ' On any exception the default structure is returned, with DialogResult None.
            Dim retval As StructureUserLogin = DBF.Show(DBConnection, IsFibuDB, Caption)
            DBF.Close()
            Return retval
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Structure StructureUserLogin
        ''' <summary>
        ''' Only OK marks a successful login; callers test it before using the other fields.
        ''' </summary>
        Dim DialogResult As DialogResult
        Dim Name As String
        Dim ID As Integer
        Dim Firm As String
        Dim FirmID As String
    End Structure
End Class
