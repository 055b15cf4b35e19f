' Stand-in for the Windows kernel32 INI functions (GetPrivateProfileString, GetPrivateProfileSection,
' WritePrivateProfileString), which do not exist under Mono. Same names and parameters as the
' parts' Declare statements; the returned text is written back into the caller's buffer as the
' Windows API does. INI files are Shift_JIS text; section and key names match without case.
Imports System.IO
Imports System.Text

''' <summary>
''' Each call reads or rewrites the whole file, finding sections through SectionLines and IsSection
''' and padding results with NULs in FillBuffer.
''' </summary>
Public Module Kernel32

    Private ReadOnly IniEncoding As Encoding = Encoding.GetEncoding(932)

    Public Function GetPrivateProfileString(ByVal lpAppName As String, ByVal lpKeyName As String, ByVal lpDefault As String,
                                            ByRef lpReturnedString As String, ByVal nSize As Integer, ByVal inifilename As String) As Integer
        Dim value As String = lpDefault
        For Each line As String In SectionLines(lpAppName, inifilename)
            Dim eq As Integer = line.IndexOf("="c)
            ' A null lpKeyName or lpAppName matches nothing here, so the default comes back,
            ' whereas Windows then returns the section's key names or the file's section names.
            If eq > 0 AndAlso String.Equals(line.Substring(0, eq).Trim, lpKeyName, StringComparison.OrdinalIgnoreCase) Then
                value = line.Substring(eq + 1).Trim
                Exit For
            End If
        Next
        Return FillBuffer(If(value, ""), lpReturnedString, nSize)
    End Function

    Public Function GetPrivateProfileSection(ByVal lpAppName As String, ByRef lpReturnedString As String,
                                             ByVal nSize As Integer, ByVal lpFileName As String) As Integer
        Dim text As New StringBuilder
        For Each line As String In SectionLines(lpAppName, lpFileName)
            If line.Trim <> "" AndAlso Not line.StartsWith(";") Then text.Append(line.Trim).Append(vbNullChar)
        Next
        Return FillBuffer(text.ToString, lpReturnedString, nSize)
    End Function

    Public Function WritePrivateProfileString(ByVal lpAppName As String, ByVal lpKeyName As String,
                                              ByVal lpString As String, ByVal lpFileName As String) As Integer
        Dim lines As New List(Of String)
        If File.Exists(lpFileName) Then lines.AddRange(File.ReadAllLines(lpFileName, IniEncoding))
        Dim start As Integer = lines.FindIndex(Function(l) IsSection(l, lpAppName))
        If start < 0 Then
            If lpKeyName Is Nothing OrElse lpString Is Nothing Then Return 1
            lines.Add("[" & lpAppName & "]")
            start = lines.Count - 1
        End If
        Dim finish As Integer = start + 1
        While finish < lines.Count AndAlso Not lines(finish).TrimStart.StartsWith("[")
            finish += 1
        End While
        If lpKeyName Is Nothing Then
            lines.RemoveRange(start, finish - start)
        Else
            Dim found As Integer = -1
            For i As Integer = start + 1 To finish - 1
                Dim eq As Integer = lines(i).IndexOf("="c)
                If eq > 0 AndAlso String.Equals(lines(i).Substring(0, eq).Trim, lpKeyName, StringComparison.OrdinalIgnoreCase) Then found = i
            Next
            If lpString Is Nothing Then
                If found >= 0 Then lines.RemoveAt(found)
            ElseIf found >= 0 Then
                lines(found) = lpKeyName & "=" & lpString
            Else
                lines.Insert(finish, lpKeyName & "=" & lpString)
            End If
        End If
        File.WriteAllLines(lpFileName, lines, IniEncoding)
        Return 1
    End Function

    Private Function IsSection(ByVal line As String, ByVal section As String) As Boolean
        Dim t As String = line.Trim
        Return t.StartsWith("[") AndAlso t.EndsWith("]") AndAlso String.Equals(t.Substring(1, t.Length - 2).Trim, section, StringComparison.OrdinalIgnoreCase)
    End Function

    Private Iterator Function SectionLines(ByVal section As String, ByVal fileName As String) As IEnumerable(Of String)
        If Not File.Exists(fileName) Then Return
        Dim inside As Boolean = False
        For Each line As String In File.ReadAllLines(fileName, IniEncoding)
            If line.TrimStart.StartsWith("[") Then
                inside = IsSection(line, section)
            ElseIf inside Then
                Yield line
            End If
        Next
    End Function

    ''' <summary>Copies text into a buffer of nSize characters ending in NULs; returns the length copied.</summary>
    Private Function FillBuffer(ByVal text As String, ByRef buffer As String, ByVal nSize As Integer) As Integer
        ' Text is cut to nSize-2 characters and that length returned, whereas Windows cuts to
        ' nSize-1 and returns nSize-1.
        If text.Length > nSize - 2 Then text = text.Substring(0, Math.Max(0, nSize - 2))
        buffer = text & New String(vbNullChar, nSize - text.Length)
        Return text.Length
    End Function

End Module
