' Stand-in for the RTF writer and reader of Windows' RichTextBox where Mono's differ. Mono's RichTextBox
' writes each character beyond ASCII as "\'" and its hex code (an invalid escape for anything past
' Latin-1), so Japanese text is lost whenever a rich text passes through .Rtf, SelectedRtf or SaveFile.
' Install() replaces Mono's writer of a run of text, through the Lib.Harmony package, with one that
' writes RTF's Unicode escape "\uN?", which Mono's own reader takes, and escapes "\", "{" and "}" where
' they stand, and has Mono's writer end a range of such text as one in ASCII (GenerateRTF). It also sets
' SelectedRtf as Windows does (SetSelectedRtf, SelectAll), and keeps a text read whole (.Rtf, LoadFile)
' from gaining a line at each save and load (ReadWhole), and has Mono's reader keep a format set on one
' character, as on each Japanese one (InsertString).
' The programs call it at their start.
Imports System.Text
Imports HarmonyLib

Public Module MonoRtf

    Private installed As Boolean
    ''' <summary>The box whose whole text SelectAll selected last, and its length then.</summary>
    Private selectedAll As TextBoxBase, selectedAllLength As Integer

    Public Sub Install()
        If installed Then Exit Sub
        installed = True
        If GetType(RichTextBox).GetMethod("EmitRTFText", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) Is Nothing Then Exit Sub
        Dim harmony As New Harmony("TRZR_Diary.NX.MonoRtf")
        For Each name In {NameOf(EmitRTFText), NameOf(GenerateRTF)}
            harmony.Patch(AccessTools.Method(GetType(RichTextBox), name), prefix:=New HarmonyMethod(GetType(MonoRtf), name))
        Next
        harmony.Patch(AccessTools.PropertySetter(GetType(RichTextBox), "SelectedRtf"), prefix:=New HarmonyMethod(GetType(MonoRtf), NameOf(SetSelectedRtf)))
        harmony.Patch(AccessTools.Method(GetType(TextBoxBase), NameOf(SelectAll)), prefix:=New HarmonyMethod(GetType(MonoRtf), NameOf(SelectAll)))
        harmony.Patch(AccessTools.Method(GetType(RichTextBox), "InsertRTFFromStream", {GetType(IO.Stream), GetType(Integer), GetType(Integer)}), postfix:=New HarmonyMethod(GetType(MonoRtf), NameOf(ReadWhole)))
        harmony.Patch(AccessTools.Method(GetType(RichTextBox).Assembly.GetType("System.Windows.Forms.Line"), "InsertString", {GetType(Integer), GetType(String)}), prefix:=New HarmonyMethod(GetType(MonoRtf), NameOf(InsertString)))
    End Sub

    ''' <summary>Before Mono writes a range, joins the tags of its last line that share one format. Mono's reader
    ''' keeps a line that holds "\uN?" in pieces, its line end in a tag of its own, and Mono's writer ends the
    ''' range with that line's "\par" only when the tag of the range's last character reaches the line's end.
    ''' A text's last line that Mono marks as wrapped (where 004's page split overwrote its line end) is unmarked,
    ''' so that the text ends with its "\par" as on Windows.</summary>
    Private Sub GenerateRTF(end_line As Object, ___document As Object)
        Dim lines As Object = Traverse.Create(___document).Property("Lines").GetValue(), line As Traverse = Traverse.Create(end_line)
        line.Method("Streamline", lines).GetValue()
        Dim ending As Object = line.Field("ending").GetValue()
        If CInt(ending) = 1 AndAlso line.Field("line_no").GetValue().Equals(lines) Then line.Field("ending").SetValue([Enum].ToObject(ending.GetType(), 0))
    End Sub

    ''' <summary>SelectedRtf as Windows sets it: what goes in stands at the selection with its line breaks (Mono
    ''' put them after the rest of the line, so what went in at a line's start or inside it joined that line),
    ''' and the caret after it (Mono's stood one character short at the text's end). A "\par" that ends the text
    ''' gives its line break and an empty last line, where the next text goes, unless SelectAll selected the
    ''' whole text, whose end that "\par" then is.</summary>
    Private Function SetSelectedRtf(value As String, __instance As RichTextBox, ___document As Object, ByRef ___reuse_line As Boolean) As Boolean
        Dim whole As Boolean = __instance Is selectedAll AndAlso __instance.TextLength = selectedAllLength
        selectedAll = Nothing
        Dim doc As Traverse = Traverse.Create(___document)
        If CBool(doc.Field("selection_visible").GetValue()) Then doc.Method("ReplaceSelection", "", False).GetValue()
        Dim line As Traverse = doc.Field("selection_start").Field("line")
        Dim lineNo As Integer = CInt(line.Field("line_no").GetValue()), pos As Integer = CInt(doc.Field("selection_start").Field("pos").GetValue())
        If pos > 0 AndAlso RegularExpressions.Regex.IsMatch(value, "\\par(?![a-z])") Then doc.Method("Split", lineNo, pos).GetValue()
        ___reuse_line = lineNo = CInt(doc.Property("Lines").GetValue()) AndAlso line.Field("text").GetValue().ToString() = ""
        Dim args As Object() = {New IO.MemoryStream(Encoding.ASCII.GetBytes(value)), pos, lineNo, 0, 0, 0}
        AccessTools.Method(GetType(RichTextBox), "InsertRTFFromStream", {GetType(IO.Stream), GetType(Integer), GetType(Integer), GetType(Integer).MakeByRefType(), GetType(Integer).MakeByRefType(), GetType(Integer).MakeByRefType()}).Invoke(__instance, args)
        Dim toX As Integer = CInt(args(3)), toY As Integer = CInt(args(4))
        If toY > CInt(doc.Property("Lines").GetValue()) Then
            If whole Then
                toY -= 1
                toX = doc.Method("GetLine", toY).Field("text").GetValue().ToString().Length - 1
            Else
                doc.Method("Add", toY, "", __instance.Font, __instance.ForeColor, [Enum].ToObject(GetType(RichTextBox).Assembly.GetType("System.Windows.Forms.LineEnding"), 0)).GetValue()
            End If
        End If
        Dim caret As Object = doc.Method("GetLine", toY).GetValue()
        doc.Method("SetSelection", caret, toX).GetValue()
        doc.Method("PositionCaret", caret, toX).GetValue()
        __instance.ScrollToCaret()
        Traverse.Create(__instance).Method("OnTextChanged", EventArgs.Empty).GetValue()
        Return False
    End Function

    ''' <summary>Notes the box for SetSelectedRtf, and drops the selection first: Mono's SelectAll selects nothing
    ''' where the text ends in an empty line and the selection already ends there.</summary>
    Private Sub SelectAll(__instance As TextBoxBase, ___document As Object)
        selectedAll = __instance
        selectedAllLength = __instance.TextLength
        Traverse.Create(___document).Method("SetSelection", Traverse.Create(___document).Method("GetLine", 1).GetValue(), 0).GetValue()
    End Sub

    ''' <summary>After Mono reads a whole text (.Rtf, LoadFile), takes back the line break it made of the final
    ''' "\par" where the text before it already ends with one (so a text that ends with a line break is
    ''' written), so a save and load no longer adds a line. After a text that does not, Mono's line break
    ''' stays: 004's page split counts on it for a day of one page. A box that is not Multiline keeps its first
    ''' line, as Windows' one-line box does (Mono showed the line breaks after it as marks: 005's topics).</summary>
    Private Sub ReadWhole(___document As Object, __instance As RichTextBox)
        Dim doc As Traverse = Traverse.Create(___document)
        Dim n As Integer = CInt(doc.Property("Lines").GetValue())
        If n > 2 AndAlso doc.Method("GetLine", n).Field("text").GetValue().ToString() = "" AndAlso doc.Method("GetLine", n - 1).Field("text").GetValue().ToString() = vbLf Then doc.Method("Combine", n - 1, n).GetValue()
        Dim lineEnd As Integer = __instance.Text.IndexOf(vbLf)
        If Not __instance.Multiline AndAlso lineEnd >= 0 Then
            __instance.Select(lineEnd, __instance.TextLength - lineEnd)
            __instance.SelectedText = ""
        End If
    End Sub

    ''' <summary>Puts a text inserted in a line (as Mono's reader does with each run it reads) in the tag of the character
    ''' before it. Mono's Line.FindTag takes a position at the line's end for one character short, so a run read after
    ''' a run of one character went into the tag before that one, and moved it past itself, where the run's own format
    ''' then overwrote it: a colour or font set on one character, and so on each Japanese character, was lost. Where the
    ''' two tags have one format Mono's stays, so a run of Japanese text keeps one tag: with one for each character, Mono's
    ''' word wrap split a line with the tag at the wrap for the one at the split and left tags past the line's end, which
    ''' threw in LineTag.Draw (002's preview of a long day).</summary>
    Private Function InsertString(pos As Integer, s As String, __instance As Object) As Boolean
        Dim tag = AccessTools.Method(GetType(RichTextBox).Assembly.GetType("System.Windows.Forms.LineTag"), "FindTag").Invoke(Nothing, {__instance, pos})
        If tag Is Nothing OrElse tag.Equals(Traverse.Create(__instance).Method("FindTag", pos).GetValue()) Then Return True
        Traverse.Create(__instance).Method("InsertString", pos, s, tag).GetValue()
        Return False
    End Function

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
