' Stand-in for the RTF writer of Windows' RichTextBox: Mono's RichTextBox writes each character beyond
' ASCII as "\'" and its hex code (an invalid escape for anything past Latin-1), so Japanese text is lost
' whenever a rich text passes through .Rtf, SelectedRtf or SaveFile. Install() replaces Mono's writer
' of a run of text, through the Lib.Harmony package, with one that writes RTF's Unicode escape "\uN?",
' which Mono's own reader takes, and escapes "\", "{" and "}" where they stand, and has Mono's writer
' end a range of such text as one in ASCII (GenerateRTF).
' The programs call it at their start.
Imports System.Text
Imports HarmonyLib

Public Module MonoRtf

    Private installed As Boolean

    Public Sub Install()
        If installed Then Exit Sub
        installed = True
        If GetType(RichTextBox).GetMethod("EmitRTFText", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) Is Nothing Then Exit Sub
        Dim harmony As New Harmony("TRZR_Diary.NX.MonoRtf")
        For Each name In {NameOf(EmitRTFText), NameOf(GenerateRTF)}
            harmony.Patch(GetType(RichTextBox).GetMethod(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance), prefix:=New HarmonyMethod(GetType(MonoRtf).GetMethod(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static)))
        Next
    End Sub

    ''' <summary>Before Mono writes a range, joins the tags of its last line that share one format. Mono's reader
    ''' keeps a line that holds "\uN?" in pieces, its line end in a tag of its own, and Mono's writer ends the
    ''' range with that line's "\par" only when the tag of the range's last character reaches the line's end.</summary>
    Private Sub GenerateRTF(end_line As Object, ___document As Object)
        Traverse.Create(end_line).Method("Streamline", Traverse.Create(___document).Property("Lines").GetValue()).GetValue()
    End Sub

    ''' <summary>Appends text with every character past ASCII as \uN? (N a signed 16-bit number) and "\", "{", "}"
    ''' escaped. Mono's own EmitRTFText escapes those three afterwards over the text's length, not the length written.</summary>
    Private Function EmitRTFText(rtf As StringBuilder, text As String) As Boolean
        For Each c As Char In text
            Dim code As Integer = AscW(c)
            If code < 128 Then
                If "\{}".IndexOf(c) >= 0 Then rtf.Append("\"c)
                rtf.Append(c)
            Else
                rtf.Append("\u").Append(If(code > 32767, code - 65536, code)).Append("?"c)
            End If
        Next
        Return False
    End Function

End Module
