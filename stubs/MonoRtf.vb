' Stand-in for the RTF writer of Windows' RichTextBox: Mono's RichTextBox writes each character beyond
' ASCII as "\'" and its hex code (an invalid escape for anything past Latin-1), so Japanese text is lost
' whenever a rich text passes through .Rtf, SelectedRtf or SaveFile. Install() replaces that one Mono
' method, through the Lib.Harmony package, with one that writes RTF's Unicode escape "\uN?", which
' Mono's own reader takes, and drops the \par Mono writes after the last line taken (which its reader
' reads as one more line break). The programs call it at their start.
Imports System.Text
Imports HarmonyLib

Public Module MonoRtf

    Private installed As Boolean

    Public Sub Install()
        If installed Then Exit Sub
        installed = True
        Dim target = GetType(RichTextBox).GetMethod("EmitEscapedUnicode", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        If target Is Nothing Then Exit Sub
        Dim h As New Harmony("TRZR_Diary.NX.MonoRtf")
        h.Patch(target, prefix:=New HarmonyMethod(GetType(MonoRtf).GetMethod(NameOf(EmitEscapedUnicode), Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static)))
        h.Patch(GetType(RichTextBox).GetMethod("GenerateRTF", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance), postfix:=New HarmonyMethod(GetType(MonoRtf).GetMethod(NameOf(GenerateRTF), Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static)))
    End Sub

    ''' <summary>
    ''' Mono also ends what it writes with \par when the text taken ends where a line ends, though that
    ''' line's break is not part of the text: its reader then adds a line break at every save and load.
    ''' That \par is dropped.
    ''' </summary>
    Private Sub GenerateRTF(end_line As Object, end_pos As Integer, ByRef __result As StringBuilder)
        Dim field = Function(name As String) end_line.GetType().GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(end_line)
        Dim tail As String = "\par" & Environment.NewLine & "}" & Environment.NewLine
        ' Mono writes that \par when the text taken reaches the line's end and the line is not wrapped (LineEnding.Wrap = 1).
        If end_pos >= CType(field("text"), StringBuilder).Length AndAlso CInt(field("ending")) <> 1 AndAlso __result.ToString().EndsWith(tail) Then
            __result.Remove(__result.Length - tail.Length, 4 + Environment.NewLine.Length)
        End If
    End Sub

    ''' <summary>Appends text with every character past ASCII as \uN? (N a signed 16-bit number).</summary>
    Private Function EmitEscapedUnicode(sb As StringBuilder, text As String) As Boolean
        For Each c As Char In text
            Dim code As Integer = AscW(c)
            If code < 128 Then
                sb.Append(c)
            Else
                sb.Append("\u").Append(If(code > 32767, code - 65536, code)).Append("?"c)
            End If
        Next
        Return False
    End Function

End Module
