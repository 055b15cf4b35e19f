Imports LorraRia

Public Class LorraRiaWinApiTests

    <Fact>
    Public Sub CompactPathShortensALongPathToTheBoxWidth()
        Dim f As New Form
        Dim box As New TextBox With {.Width = 120}
        f.Controls.Add(box)
        f.Show()
        Dim longPath As String = "C:\Users\someone\Documents\徒然Diary.NX\ImportDataFolder\Pocket\a-long-file-name.txt"
        Dim shown As String = New CompactPath(longPath, box, f).CompactPathStringPro
        ' The file name stays; the folders are cut from their end and "..." stands for the cut.
        Assert.EndsWith("...\a-long-file-name.txt", shown)
        Assert.StartsWith(shown.Substring(0, shown.IndexOf("...")), longPath)
        Assert.True(shown.Length < longPath.Length)
        Assert.Equal("C:\a.txt", New CompactPath("C:\a.txt", box, f).CompactPathStringPro)
        f.Close()
    End Sub

    <Fact>
    Public Sub SendMessageApiSelectsAllAndClearsTheSelection()
        Dim f As New Form
        Dim rtb As New RichTextBox With {.Text = "一行目" & vbLf & "二行目"}
        f.Controls.Add(rtb)
        f.Show()
        ' The callers select everything before a paragraph format and clear the selection after it.
        Dim api As New SendMessageAPI
        api.SendMessageAPI(rtb.Handle.ToInt32, SendMessageAPI.EM_SETSEL, 0, -1)
        Assert.Equal(rtb.Text, rtb.SelectedText)
        api.SendMessageAPI(rtb.Handle.ToInt32, SendMessageAPI.EM_SETSEL, -1, -1)
        Assert.Equal(0, rtb.SelectionLength)
        f.Close()
    End Sub

End Class
