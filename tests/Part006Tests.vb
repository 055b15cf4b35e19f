Imports System.Reflection
Imports TRZR_Diary.NX

' 006: backup generations of the data root, restore of one over it, export of the diary's settings,
' each opened from the diary's File menu. The tools show themselves modally from their constructors,
' so a timer acts on the open window; another answers their message boxes.
Public Class Part006Tests
    Implements IDisposable

    Private ReadOnly work As String = Path.Combine(Path.GetTempPath(), "p006_" & Guid.NewGuid().ToString("N"))
    Private ReadOnly root As String = Path.Combine(work, "root") & Path.DirectorySeparatorChar
    Private ReadOnly bk As String = Path.Combine(work, "bk")

    Public Sub New()
        Directory.CreateDirectory(bk)
        SaveSetting("TALNOREL_Diary.NP", "StartUp", "PATH", root)
        SaveSetting("TALNOREL_Diary.NP", "Backup", "BkupFolder", bk)
        SaveSetting("TALNOREL_Diary.NP", "Backup", "BkupLoop", "5")
        WriteDays(root, "day one", "day two")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(work, True)
    End Sub

    Private Shared Sub WriteDays(folder As String, first As String, second As String)
        Directory.CreateDirectory(Path.Combine(folder, "202403"))
        Directory.CreateDirectory(Path.Combine(folder, "MoneyFolder", "wallet1", "202403"))
        File.WriteAllText(Path.Combine(folder, "202403", "20240301.rtf"), "{\rtf1 " & first & "}")
        File.WriteAllText(Path.Combine(folder, "202403", "20240302.rtf"), "{\rtf1 " & second & "}")
        File.WriteAllText(Path.Combine(folder, "MoneyFolder", "wallet1", "202403", "20240301.dat"), "x")
        File.WriteAllText(Path.Combine(folder, "kinenbiXmlFile.xml"), "<kinenbiRoot/>")
    End Sub

    ''' <summary>Each file under a folder as "relative path=content", sorted.</summary>
    Private Shared Function Tree(folder As String) As String()
        Dim full As String = Path.GetFullPath(folder).TrimEnd(Path.DirectorySeparatorChar)
        Return Directory.GetFiles(full, "*", SearchOption.AllDirectories).Select(Function(f) f.Substring(full.Length) & "=" & File.ReadAllText(f)).OrderBy(Function(s) s).ToArray()
    End Function

    ''' <summary>Non-public members: the windows' own handlers and fields, and Mono's shown_raised and msgbox_text.</summary>
    Private Const Hidden As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    ''' <summary>A click on a tool strip button; Mono's PerformClick doesn't raise the strip's ItemClicked.</summary>
    Private Shared Sub Click(tool As Form, item As String)
        Dim strip = CType(tool.Controls.Find("ToolStrip1", True)(0), ToolStrip)
        GetType(ToolStrip).GetMethod("OnItemClicked", Hidden).Invoke(strip, {New ToolStripItemClickedEventArgs(strip.Items(item))})
    End Sub

    ''' <summary>
    ''' Clicks the diary's File menu item; while the tool's window is up, act runs once on it. Message
    ''' boxes get the answer; their texts are returned.
    ''' </summary>
    Private Function RunFromDiary(menuItem As String, act As Action(Of Form), Optional answer As DialogResult = DialogResult.Yes) As List(Of String)
        Dim messages As New List(Of String)
        Dim diary As New Form1
        diary.Show()
        Application.DoEvents()
        Dim boxes As New Timer With {.Interval = 50}
        AddHandler boxes.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.OfType(Of Form)().Where(Function(x) x.GetType().Name = "MessageBoxForm" AndAlso x.Visible).ToList()
                                       messages.Add(CStr(f.GetType().GetField("msgbox_text", Hidden).GetValue(f)))
                                       f.DialogResult = answer
                                   Next
                               End Sub
        ' Mono's Form raises Shown after a message pump that ticks timers, so the act waits for it.
        Dim acting As New Timer With {.Interval = 50}
        AddHandler acting.Tick, Sub()
                                    Dim tool As Form = Application.OpenForms.OfType(Of Form)().FirstOrDefault(Function(x) x.GetType().Namespace = "SelmeRix.NX" AndAlso CBool(GetType(Form).GetField("shown_raised", Hidden).GetValue(x)))
                                    If tool Is Nothing Then Exit Sub
                                    acting.Stop()
                                    act(tool)
                                End Sub
        boxes.Start()
        acting.Start()
        Dim fileMenu As ToolStripMenuItem = diary.Controls.OfType(Of MenuStrip)().First().Items("FileMenuItem")
        fileMenu.DropDownItems(menuItem).PerformClick()
        boxes.Stop()
        acting.Stop()
        diary.Close()
        Return messages
    End Function

    <Fact>
    Public Sub BackupCopiesTheDataRootIntoANewGeneration()
        Dim messages = RunFromDiary("SBackupMenuItem", Sub(tool)
                                                           Click(tool, "tsStart")
                                                           Click(tool, "tsExit")
                                                       End Sub)
        Assert.Equal({"バックアップが正常に終了しました"}, messages)
        Dim gens As String() = Directory.GetDirectories(bk)
        Assert.Single(gens)
        Assert.StartsWith("DiaryBackup" & Now.ToString("yyyyMMdd"), Path.GetFileName(gens(0)))
        Assert.Equal(Tree(root), Tree(gens(0)))
    End Sub

    ' BkupFolderGet sorts the generations by age, so the backup deletes the oldest beyond the count
    ' set in the window (saved on close); the history lists the newest first.
    <Fact>
    Public Sub BackupKeepsOnlyTheNewestGenerations()
        For i As Integer = 1 To 3
            Dim old As String = Path.Combine(bk, "DiaryBackup2024010" & i & "120000")
            WriteDays(old, "old", "gen" & i)
            Dim t As Date = Now.AddDays(i - 10)
            For Each d As String In Directory.GetDirectories(old, "*", SearchOption.AllDirectories).Append(old)
                Directory.SetCreationTime(d, t)
                Directory.SetLastWriteTime(d, t)
            Next
        Next
        Dim history As String = ""
        RunFromDiary("SBackupMenuItem", Sub(tool)
                                            CType(tool.Controls.Find("NumericUpDown1", True)(0), NumericUpDown).Value = 2
                                            Click(tool, "tsStart")
                                            history = CStr(CType(tool.Controls.Find("DataGridView1", True)(0), DataGridView).Rows(1).Cells(1).Value)
                                            Click(tool, "tsExit")
                                        End Sub)
        Dim gens As String() = Directory.GetDirectories(bk).Select(Function(d) Path.GetFileName(d)).OrderBy(Function(s) s).ToArray()
        Assert.Equal(2, gens.Length)
        Assert.Equal("DiaryBackup20240103120000", gens(0))
        Assert.Equal(Path.Combine(bk, gens(0)), history)
        Assert.Equal("2", GetSetting("TALNOREL_Diary.NP", "Backup", "BkupLoop", ""))
    End Sub

    ' The copy fails where a generation of the same second holds the files already (Start pressed
    ' again within that second); the generations there were are all kept.
    <Fact>
    Public Sub ABackupWhoseCopyFailsDeletesNoOlderGeneration()
        Dim t0 As Date = Now
        For s As Integer = 0 To 29
            Dim t As Date = t0.AddSeconds(s)
            WriteDays(Path.Combine(bk, "DiaryBackup" & t.ToString("yyyyMMdd") & t.ToString("T").Replace(":", "")), "old", "gen")
        Next
        Dim messages = RunFromDiary("SBackupMenuItem", Sub(tool)
                                                           Click(tool, "tsStart")
                                                           Click(tool, "tsExit")
                                                       End Sub)
        Assert.DoesNotContain("バックアップが正常に終了しました", messages)
        Assert.Equal(30, Directory.GetDirectories(bk).Length)
    End Sub

    <Fact>
    Public Sub RestorePutsTheChosenBackupBackOverTheDataRoot()
        Dim gen As String = Path.Combine(bk, "DiaryBackup20240301120000")
        WriteDays(gen, "saved one", "saved two")
        File.Delete(Path.Combine(root, "202403", "20240302.rtf"))
        File.WriteAllText(Path.Combine(root, "202403", "20240303.rtf"), "added later")
        Dim messages = RunFromDiary("SRestoreMenuItem", Sub(tool)
                                                            ' A click on the history row picks its folder.
                                                            Dim grid = CType(tool.Controls.Find("DataGridView1", True)(0), DataGridView)
                                                            GetType(DataGridView).GetMethod("OnCellClick", Hidden).Invoke(grid, {New DataGridViewCellEventArgs(1, 0)})
                                                            Click(tool, "tsStart")
                                                            Click(tool, "tsExit")
                                                        End Sub)
        Assert.Equal("復元処理が正常に終了しました。", messages.Last())
        Assert.Equal(Tree(gen), Tree(root))
    End Sub

    <Fact>
    Public Sub RestoreAnsweredNoLeavesTheDataRoot()
        WriteDays(Path.Combine(bk, "DiaryBackup20240301120000"), "saved one", "saved two")
        Dim before As String() = Tree(root)
        RunFromDiary("SRestoreMenuItem", Sub(tool)
                                             Dim grid = CType(tool.Controls.Find("DataGridView1", True)(0), DataGridView)
                                             GetType(DataGridView).GetMethod("OnCellClick", Hidden).Invoke(grid, {New DataGridViewCellEventArgs(1, 0)})
                                             Click(tool, "tsStart")
                                             Click(tool, "tsExit")
                                         End Sub, DialogResult.No)
        Assert.Equal(before, Tree(root))
    End Sub

    ' The export's file dialog can't be answered here: the file name is set where the dialog puts it.
    <Fact>
    Public Sub SettingsExportWritesSectionNameAndValueLinesInShiftJis()
        Dim txt As String = Path.Combine(work, "settings.txt")
        Dim messages = RunFromDiary("RegBackupMenuItem", Sub(tool)
                                                             tool.GetType().GetField("FileName", Hidden).SetValue(tool, txt)
                                                             tool.GetType().GetMethod("ExportEngineSub", Hidden).Invoke(tool, Nothing)
                                                             Click(tool, "tsExit")
                                                         End Sub)
        Assert.Equal({"レジストリ情報のバックアップが正常に終了しました。"}, messages)
        Dim lines As String() = File.ReadAllLines(txt, Text.Encoding.GetEncoding("Shift_JIS"))
        Assert.Contains("startup" & Chr(8) & "PATH" & Chr(8) & root, lines, StringComparer.OrdinalIgnoreCase)
        Assert.Contains("startup" & Chr(8) & "fontName1" & Chr(8) & "ＭＳ Ｐゴシック", lines, StringComparer.OrdinalIgnoreCase)
        Assert.Contains("backup" & Chr(8) & "BkupFolder" & Chr(8) & bk, lines, StringComparer.OrdinalIgnoreCase)
    End Sub

End Class
