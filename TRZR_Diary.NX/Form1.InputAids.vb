Namespace TRZR_Diary.NX
' 008: the input aids on ToolStrip3. The icon palette and the string templates are modeless and keep
' their button checked while open; they write into ActiveCtl. The day's three external links and its
' weather balloon point at their button (its screen location and height).
Partial Class Form1
    Friend WithEvents tsIconImageAdd As New ToolStripButton("アイコン画像") With {.Name = "tsIconImageAdd"}
    Friend WithEvents tsStrTemplate As New ToolStripButton("テンプレート") With {.Name = "tsStrTemplate"}
    Friend WithEvents tsLinkUpdate As New ToolStripButton("外部リンク") With {.Name = "tsLinkUpdate"}
    Friend WithEvents tsWeather As New ToolStripButton("お天気・気温") With {.Name = "tsWeather"}

    Private Sub Form1_LoadInputAids(sender As Object, e As EventArgs) Handles MyBase.Load
        ToolStrip3.Items.AddRange({tsIconImageAdd, tsStrTemplate, tsLinkUpdate, tsWeather})
    End Sub

    Private Sub tsIconImageAdd_Click(sender As Object, e As EventArgs) Handles tsIconImageAdd.Click
        If tsIconImageAdd.Checked Then Exit Sub ' already open
        ' The palette's folder starts as a copy of the one shipped beside the program (as the memo's).
        Dim folder As String = TALNOREL_Path & "IconImageFolder" & IO.Path.DirectorySeparatorChar
        If Not IO.Directory.Exists(folder) Then My.Computer.FileSystem.CopyDirectory(IO.Path.Combine(Application.StartupPath, "IconImageFolder_org"), folder)
        Call New PelreNix.NX.frmIconImageAdd(Me, folder, folder & "IconImageXmlFile.xml").Show(Me)
    End Sub

    Private Sub tsStrTemplate_Click(sender As Object, e As EventArgs) Handles tsStrTemplate.Click
        If tsStrTemplate.Checked Then Exit Sub
        Call New PelreNix.NX.frmStrTemplate(Me, TALNOREL_Path & "StrTemplateFolder" & IO.Path.DirectorySeparatorChar).Show(Me)
    End Sub

    ''' <summary>Edits the day's links in the three slots and writes them to FileLinkFolder\yyyyMMdd.txt.</summary>
    Private Sub tsLinkUpdate_Click(sender As Object, e As EventArgs) Handles tsLinkUpdate.Click
        Using f As New PelreNix.NX.frmLinkUpdate(ToolStrip3.PointToScreen(tsLinkUpdate.Bounds.Location), tsLinkUpdate.Height)
            f.cmdLinkLabel1 = LinkLabel1
            f.cmdLinkIcon1 = LinkIcon1
            f.ShowDialog(Me)
            If Not f.cmdBoolLink Then Exit Sub
            ' One line per link: kind, caption and target, separated by tabs (Shift_JIS).
            Dim lines As New List(Of String)
            For i As Integer = 0 To 2
                If f.cmdLinkLabel2(i).Text <> "" Then lines.Add(f.cmdLinkIcon2(i).Tag & vbTab & f.cmdLinkLabel2(i).Text & vbTab & f.cmdLinkLabel2(i).Tag)
            Next
            Dim linkFile As String = TALNOREL_Path & "FileLinkFolder" & IO.Path.DirectorySeparatorChar & CurDate.ToString("yyyyMMdd") & ".txt"
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(linkFile))
            If lines.Count = 0 Then
                IO.File.Delete(linkFile)
            Else
                IO.File.WriteAllLines(linkFile, lines, System.Text.Encoding.GetEncoding("shift_jis"))
            End If
        End Using
    End Sub

    Private Sub tsWeather_Click(sender As Object, e As EventArgs) Handles tsWeather.Click
        Using f As New PelreNix.NX.frmWeather(Me, ToolStrip3.PointToScreen(tsWeather.Bounds.Location), tsWeather.Height)
            f.CurDateLink = CurDate
            ' The marks' tooltips: lines "n<TAB>text" beside the marks.
            Dim textFile As String = IO.Path.Combine(Application.StartupPath, "ImportDataFolder", "splWeatherImageFolder", "splWeatherTextFile.txt")
            If IO.File.Exists(textFile) Then
                For Each line As String In IO.File.ReadAllLines(textFile, System.Text.Encoding.GetEncoding("shift_jis"))
                    If line.Contains(vbTab) Then f.splWeatherText(CInt(line.Split(vbTab)(0))) = line.Split(vbTab)(1)
                Next
            End If
            f.ShowDialog(Me)
        End Using
        WeatherMarkAndKionEditSub_Form1()
    End Sub
End Class
End Namespace
