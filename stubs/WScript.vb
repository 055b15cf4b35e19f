' Stand-in for the COM object WScript.Shell, which does not exist under Mono: the machine's Visual
' Basic runtime makes CreateObject("WScript.Shell") a new object of the program's class with that
' ProgId. Only CreateShortcut and the shortcut members the parts set are here. Save writes the
' shortcut at the path the caller names, as a freedesktop .desktop entry (plain UTF-8 text) that
' records the target, working folder, icon and description, with the paths' "\" made this
' machine's separator. A desktop folder that the machine lacks is made first.
Imports System.IO
Imports System.Runtime.InteropServices

<ProgId("WScript.Shell")>
Public Class WshShell

    Public Function CreateShortcut(ByVal PathLink As String) As WshShortcut
        Return New WshShortcut With {.FullName = PathLink}
    End Function

End Class

Public Class WshShortcut

    Public Property FullName As String
    Public Property TargetPath As String
    Public Property WorkingDirectory As String
    Public Property IconLocation As String
    Public Property Description As String

    Public Sub Save()
        Dim local = Function(p As String) If(p, "").Replace("\"c, Path.DirectorySeparatorChar)
        Directory.CreateDirectory(Path.GetDirectoryName(local(FullName)))
        File.WriteAllLines(local(FullName), {"[Desktop Entry]", "Type=Application",
            "Name=" & Path.GetFileNameWithoutExtension(local(FullName)), "Comment=" & Description,
            "Exec=""" & local(TargetPath) & """", "Path=" & local(WorkingDirectory), "Icon=" & local(IconLocation)})
    End Sub

End Class
