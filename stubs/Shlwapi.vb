' Stand-in for the Windows shlwapi PathCompactPathA, which does not exist under Mono. Same name and
' parameters as the part's declaration. It shortens the path in the caller's buffer to fit dx
' pixels as the Windows function does: the file name stays, the folders are cut from their end and
' "..." stands for what was cut; a name too long by itself is cut at its end. The result ends with
' a NUL, as in the Windows buffer. The text is measured in the default font of a new device
' context: the HDC the caller passes (a Graphics handle cut to 32 bits under a 64-bit Mono) cannot be
' used again.
Public Module Shlwapi

    Public Function PathCompactPath(ByVal hDC As Integer, ByRef pszPath As String, ByVal dx As Integer) As Integer
        Dim path As String = pszPath.Split(ControlChars.NullChar)(0)
        Dim cut As Integer = path.LastIndexOfAny({"\"c, "/"c})
        Dim candidates As New List(Of String) From {path}
        For n As Integer = cut - 1 To 0 Step -1
            candidates.Add(path.Substring(0, n) & "..." & path.Substring(cut))
        Next
        Dim name As String = path.Substring(cut + 1)
        For n As Integer = name.Length - 1 To 0 Step -1
            candidates.Add(name.Substring(0, n) & "...")
        Next
        pszPath = candidates.FirstOrDefault(Function(s) TextRenderer.MeasureText(s, Control.DefaultFont, Size.Empty,
            TextFormatFlags.NoPadding Or TextFormatFlags.NoPrefix).Width <= dx) & vbNullChar
        Return 1
    End Function

End Module
