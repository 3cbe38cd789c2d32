' Shared4: the maker's shared helper library (String extensions used by EVVOVIA's start parameters).
Imports System.Runtime.CompilerServices
Imports System.Text

Namespace Shared4

    Public Module StringExtensions

        ''' <summary>Base64-Text des Strings (UTF-8).</summary>
        <Extension()>
        Public Function ToBase64(Value As String) As String
            If Value Is Nothing Then Return ""
            Return Convert.ToBase64String(Encoding.UTF8.GetBytes(Value))
        End Function

        ''' <summary>Umkehrung von ToBase64.</summary>
        <Extension()>
        Public Function FromBase64(Value As String) As String
            If String.IsNullOrEmpty(Value) Then Return ""
            Return Encoding.UTF8.GetString(Convert.FromBase64String(Value))
        End Function

    End Module

End Namespace
