' Holds module-wide shared state (a picture folder path, theme colors and a dark-mode flag) and a
' helper that takes a string's right end.
Namespace DrabeMex.NX
Module Module1
    Public picFolder As String

    Public MainBgColor As System.Drawing.Color
    Public BaseColor As System.Drawing.Color
    Public BaseMiddleColor As System.Drawing.Color
    Public BaseMiddleColor2 As System.Drawing.Color
    Public BaseLightColor As System.Drawing.Color

    Public DarkMode As Boolean

    ''' <summary>
    ''' Returns the last cutLen characters: "abcdef" with 3 starts at index 6-3=3, giving "def"; a
    ''' string shorter than cutLen gives "" rather than the whole string.
    ''' </summary>
    Public Function RightStrGet(orgStr As String, cutLen As Integer) As String
        Dim StrLen As Integer = orgStr.Length
        If StrLen >= cutLen Then
            Return orgStr.Substring(StrLen - cutLen, cutLen)
        End If

        Return ""
    End Function

End Module
End Namespace
