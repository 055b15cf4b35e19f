Imports System.IO
Imports System.Net
Imports System.Text.RegularExpressions
Namespace TRZR_Help.NX
''' <summary>
''' The manual window. cmdLinkAddress names a page and a section ("Page.htm#anchor"); the pages
''' ship in the Help folder beside the program (the assembly that holds this window). Mono's
''' WebBrowser has no engine here, so the page's text is shown in a read-only RichTextBox,
''' scrolled to the anchor's section.
''' </summary>
Public Class frmHelp

    Public Property cmdLinkAddress As String

    Private Sub frmHelp_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim link() As String = cmdLinkAddress.Split("#"c)
        Dim html As String = File.ReadAllText(Path.Combine(Path.GetDirectoryName(GetType(frmHelp).Assembly.Location), "Help", link(0)))
        Dim body As String = Regex.Match(html, "<body[^>]*>(.*)</body>", RegexOptions.Singleline Or RegexOptions.IgnoreCase).Groups(1).Value
        Dim anchorPos As Integer = -1
        Dim heading As Boolean = False
        ' Tags end lines (headings, paragraphs, list items) or mark the anchor; text is appended.
        For Each m As Match In Regex.Matches(body, "<(/?)(\w+)([^>]*)>|[^<]+")
            If Not m.Groups(2).Success Then
                Dim s As String = WebUtility.HtmlDecode(m.Value.Trim())
                If s = "" Then Continue For
                RichTextBox1.Select(RichTextBox1.TextLength, 0)
                RichTextBox1.SelectionFont = New Font(RichTextBox1.Font, If(heading, FontStyle.Bold, FontStyle.Regular))
                RichTextBox1.SelectedText = s
                Continue For
            End If
            Dim tag As String = m.Groups(2).Value.ToLower()
            If Regex.IsMatch(m.Groups(3).Value, "\b(id|name)=""" & Regex.Escape(link(link.Length - 1)) & """") Then anchorPos = RichTextBox1.TextLength
            If Regex.IsMatch(tag, "^(h\d|p|div|li|br)$") AndAlso (m.Groups(1).Value = "/" OrElse tag = "br") Then RichTextBox1.AppendText(vbLf)
            If Regex.IsMatch(tag, "^h\d$") Then heading = m.Groups(1).Value = ""
        Next
        If anchorPos < 0 Then Exit Sub
        ' Scrolling from the end up brings the section's heading to the top; it stays selected.
        RichTextBox1.Select(RichTextBox1.TextLength, 0)
        RichTextBox1.ScrollToCaret()
        Dim lineEnd As Integer = RichTextBox1.Text.IndexOf(vbLf, anchorPos)
        RichTextBox1.Select(anchorPos, If(lineEnd < 0, RichTextBox1.TextLength, lineEnd) - anchorPos)
        RichTextBox1.ScrollToCaret()
    End Sub
End Class
End Namespace
