' A modal restore window: it lists backup history in a grid and lets the user pick a backup folder
' from the grid or a folder dialog, then copies that folder's whole tree into TALNOREL_Path.
' Restoring runs in order: RestoreGoSub checks that the folder exists, step1Sub checks free space
' and may disable tsStart, the user confirms, and step2Sub deletes and recreates the target before
' FolderFileCopySub copies recursively. folderName, TALNORELFolder and fCtr2 are shared across
' these calls. During long work ControlEnabledSub disables the controls, and Application.DoEvents
' keeps the progress bar and labels repainting.
Imports System.ComponentModel
Imports System.IO
Imports LorraRia
Imports TRZR_Help.NX
Namespace SelmeRix.NX

Public Class frmSRestore
    ''' <summary>
    ''' Restore target: TALNOREL_Path with one trailing backslash removed, set in step2Sub and used
    ''' by FolderFileCopySub to build destination paths.
    ''' </summary>
    Private TALNORELFolder As String
    ''' <summary>
    ''' Full path of the backup folder to restore from, set by the folder dialog or by a grid click;
    ''' TextBox1 shows only a shortened form.
    ''' </summary>
    Private folderName As String
    ''' <summary>
    ''' Running count of copied files, reset to zero before each restore and read for the progress
    ''' bar and counter label.
    ''' </summary>
    Private fCtr2 As Long

    Public Sub New()
        InitializeComponent()
        ' ShowDialog makes the form modal, so New returns only after the window closes.
        ShowDialog()
    End Sub

    Private Sub frmSRestore_Load(eventSender As Object, eventArgs As EventArgs) Handles MyBase.Load
        '初期設定---------------------------------------------------
        fmSRestore = Me
        registrySub()
        '-------------------------------------
        If Not Directory.Exists(TALNOREL_Path) Then
            Directory.CreateDirectory(TALNOREL_Path)
        End If
        '-------------------------------------
        CommonInitializeSub(Me)
        ' A missing setting reads as "False", so dark mode stays off until it is saved.
        DarkMode = CBool(GetSetting("TALNOREL_Diary.NP", "StartUp", "DarkMode", "False"))
        Dim objc As New DarkMode
        objc.ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)
        objc.DarkMode_DataGridView_Sub(DarkMode, DataGridView1, BaseMiddleColor, BaseMiddleColor2)
        TextBox1.BackColor = CType(IIf(DarkMode, BaseLightColor, Color.White), Color)
        BkupFolder = GetSetting("TALNOREL_Diary.NP", "Backup", "BkupFolder", "")
        '-----------------------------------------------------------
        TextBox1.Text = ""
        folderName = ""
        Label12.Text = ""
        tsLabel1.Text = ""
        '-----------------------------------------------------------
        Call toolTipSub()
    End Sub
    Public Sub frmSRestore_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Dim objc As New Gradation
        objc.ControlGradation(Me, e.Graphics, BaseMiddleColor, BaseLightColor, SystemColors.Control, 3)
    End Sub
    Public Sub StatusStrip1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles StatusStrip1.Paint
        Dim objc As New Gradation
        objc.ControlGradation(StatusStrip1, e.Graphics, BaseMiddleColor, BaseLightColor, SystemColors.Control, 3)
    End Sub
    Private Sub frmSRestore_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        DataGridView1.ClearSelection()
        ' An empty option loads the history without computing sizes; SizeBtn passes "size" to
        ' include them.
        BkupHistoryReadAndDispSub("")
        TextBox1.SelectionLength = 0
        tsLabel1.Select()
    End Sub
    Private Sub frmSRestore_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
        ' Clears the shared reference, then closes the first open help window, which may have been
        ' opened from the Help button.
        fmSRestore.Dispose()
        fmSRestore = Nothing
        For Each fm As Form In Application.OpenForms
            If fm.Name = "frmHelp" Then
                fm.Close()
                Exit For
            End If
        Next
    End Sub
    Private Sub frmSRestore_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' Escape closes only while tsStart is enabled, so it does nothing while
            ' ControlEnabledSub has disabled the controls during work.
            If tsStart.Enabled = True Then
                Me.Close()
            End If
        End If
    End Sub

    Private Sub folderBtn_Click(eventSender As Object, eventArgs As EventArgs) Handles folderBtn.Click
        Using objc As New FolderBrowserDialog()
            objc.RootFolder = Environment.SpecialFolder.MyComputer
            objc.ShowNewFolderButton = False
            objc.Description = "バックアップ先のフォルダを指定して下さい"
            ' ダイアログを表示する
            If objc.ShowDialog() = DialogResult.OK Then
                folderName = objc.SelectedPath
                TextBox1.Text = New CompactPath(folderName, TextBox1, Me).CompactPathStringPro
                ToolTip1.SetToolTip(TextBox1, folderName)
                ' Any valid choice re-enables tsStart, even after a failed free-space check had
                ' disabled it.
                tsStart.Enabled = True
            End If
        End Using
        DataGridView1.ClearSelection()
    End Sub
    Private Sub DataGridView1_RowPostPaint(sender As Object, e As DataGridViewRowPostPaintEventArgs) Handles DataGridView1.RowPostPaint
        'Get the bounds of the row header
        Dim rowBounds As New Rectangle(e.RowBounds.Location.X, e.RowBounds.Location.Y, DataGridView1.RowHeadersWidth - 4, DataGridView1.Rows(e.RowIndex).Height)
        'Draw the line number in the row header
        TextRenderer.DrawText(e.Graphics, (e.RowIndex + 1).ToString, DataGridView1.RowHeadersDefaultCellStyle.Font, rowBounds, DataGridView1.DefaultCellStyle.ForeColor, TextFormatFlags.VerticalCenter Or TextFormatFlags.Right)
    End Sub
    Private Sub DataGridView1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        ' Row index -1 is the column header; clicking it drops the selection and the current cell,
        ' so no folder is chosen.
        If e.RowIndex = -1 Then
            DataGridView1.ClearSelection()
            DataGridView1.CurrentCell = Nothing
            Exit Sub
        End If
        ' Column 1 holds the full backup folder path; a grid row counts as a folder choice, just
        ' like the dialog.
        folderName = CStr(DataGridView1.Rows(e.RowIndex).Cells(1).Value)
        TextBox1.Text = New CompactPath(folderName, TextBox1, Me).CompactPathStringPro
        ToolTip1.SetToolTip(TextBox1, folderName)
        tsStart.Enabled = True
    End Sub
    Private Sub SizeBtn_Click(sender As Object, e As EventArgs) Handles SizeBtn.Click
        ControlEnabledSub(False)
        tsLabel1.Text = ""
        Label12.Text = ""
        Me.Cursor = Cursors.WaitCursor
        BkupHistoryReadAndDispSub("size")
        ControlEnabledSub(True)
        ' Clears progress output that the size calculation may have left behind.
        ProgressBar1.Value = 0
        Label12.Text = ""
        tsLabel1.Text = ""
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub ToolStrip1_MouseEnter(sender As Object, e As EventArgs) Handles tsStart.MouseEnter, tsHelp.MouseEnter, tsExit.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub
    Private Sub ToolStrip1_MouseLeave(sender As Object, e As EventArgs) Handles tsStart.MouseLeave, tsHelp.MouseLeave, tsExit.MouseLeave
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub ToolStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked
        Select Case e.ClickedItem.Name
            Case "tsExit"
                Me.Close()
            Case "tsStart"
                RestoreGoSub()
            Case "tsHelp"
                '----------------------------------------
                Dim objHelp As New frmHelp
                objHelp.cmdLinkAddress = "Benri.htm#0082"
                objHelp.Show(Me)
        End Select
    End Sub
    Private Sub RestoreGoSub()
        If Not Directory.Exists(folderName) Then
            MsgBox("存在しないフォルダです。正しいフォルダ名を指定して下さい", MsgBoxStyle.Exclamation, "徒然Diary.NX")
            Exit Sub
        End If
        '------------------------------------------------------------------
        Call step1Sub()
        ' Only a No answer cancels. If step1Sub disabled tsStart, the question is never asked.
        If tsStart.Enabled = True AndAlso MsgBox("これから復元処理を開始します。" & vbCrLf & vbCrLf & "復元先のフォルダが存在した場合はそれを削除してから復元処理を行います。" & vbCrLf & vbCrLf & "開始してもよろしいですか？", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "徒然Diary.NX") <> MsgBoxResult.No Then
            Call step2Sub()
        End If
    End Sub
    Private Sub step1Sub()
        Try
            Dim objc As DriveInfo
            objc = New DriveInfo(TALNOREL_Path)
            ' Both sides are compared in whole kilobytes, truncated: 10,240 free bytes give 10,
            ' and a 10,239-byte backup gives 9, so the restore goes ahead.
            If Int(objc.AvailableFreeSpace / 1024) < Int(getFolderSize(folderName) / 1024) Then
                MsgBox("復元先のディスクに十分な空き容量がないためリストアすることができません。", MsgBoxStyle.Critical, "徒然Diary.NX")
                tsStart.Enabled = False
            End If
        Catch ex As Exception
            MsgBox("空き容量をチェックできませんでした。" & vbCrLf & ex.Message & vbCrLf & "（空のフォルダが影響している可能性があります）" & vbCrLf & vbCrLf & "キャンセルボタンを押して下さい。", MsgBoxStyle.Critical, "徒然Diary.NX")
            tsStart.Enabled = False
        End Try
    End Sub
    Private Sub step2Sub()
        ControlEnabledSub(False)
        tsLabel1.Text = "復元処理を実行中です。暫くお待ち下さい。"
        ' Lets the status text paint before the blocking delete and count.
        Application.DoEvents()
        Me.Cursor = Cursors.WaitCursor
        Try
            ' "C:\Data\" becomes "C:\Data"; a path without a trailing backslash is kept as is.
            TALNORELFolder = CStr(IIf(Strings.Right(TALNOREL_Path, 1) = "\", TALNOREL_Path.Substring(0, TALNOREL_Path.Length - 1), TALNOREL_Path))
            If Directory.Exists(TALNORELFolder) Then
                ' The existing target is deleted permanently, not moved to the recycle bin.
                ' UICancelOption.DoNothing means cancelling in a shown error dialog does not raise
                ' an exception.
                My.Computer.FileSystem.DeleteDirectory(TALNORELFolder, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently, FileIO.UICancelOption.DoNothing)
            End If
            Directory.CreateDirectory(TALNORELFolder)
            Application.DoEvents()

            ' The total file count is the denominator for the progress percentage in
            ' FolderFileCopySub.
            Dim fCtr1 As Long = FileCount(folderName)
            Application.DoEvents()

            fCtr2 = 0L
            Call FolderFileCopySub(folderName, fCtr1)
            TextBox1.Text = ""
            tsLabel1.Text = ""
            MsgBox("復元処理が正常に終了しました。", MsgBoxStyle.Information, "徒然Diary.NX")
        Catch ex As Exception
            MsgBox("復元処理が異常終了しました。" & vbCrLf & vbCrLf & ex.Message & vbCrLf & ex.ToString, MsgBoxStyle.Critical, "徒然Diary.NX")
        End Try
        ' These reset lines run on both success and failure, so the form is always usable again
        ' afterwards.
        ControlEnabledSub(True)
        tsLabel1.Text = ""
        ProgressBar1.Value = 0
        Label12.Text = ""
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Depth-first: subfolders are copied before the files of the current folder, and every file
    ''' raises the shared counter fCtr2.
    ''' </summary>
    Private Sub FolderFileCopySub(ByVal fo As String, ByVal fCtr1 As Long)
        For Each foc As String In Directory.GetDirectories(fo)
            Call FolderFileCopySub(foc, fCtr1)
        Next
        For Each fi As String In Directory.GetFiles(fo)
            ' Maps the source path onto the target, e.g. folderName "D:\Bk" and fo "D:\Bk\a" give
            ' TALNORELFolder & "\a". A folder without files is never created.
            Dim c As String = TALNORELFolder & Mid(fo, Len(folderName.TrimEnd("\"c)) + 1)
            If Directory.Exists(c) = False Then
                Directory.CreateDirectory(c)
            End If
            fCtr2 += 1
            ' File.Copy without overwrite throws if the destination exists; the exception reaches
            ' step2Sub's handler and ends the restore.
            File.Copy(fi, c & "\" & IO.Path.GetFileName(fi))
            ' The percentage uses the running count: 3 of 12 files gives 25.
            ProgressBar1.Value = CInt(fCtr2 * 100 / fCtr1)
            ' "##,###" adds group separators, so 1234 shows as "1,234".
            Label12.Text = fCtr2.ToString("##,###") & "/" & fCtr1.ToString("##,###")
            Application.DoEvents()
        Next
    End Sub
    Private Sub BkupHistoryReadAndDispSub(sizeOption As String)
        Me.Cursor = Cursors.WaitCursor
        ControlEnabledSub(False)
        For rCtr As Integer = 0 To DataGridView1.Rows.Count - 1
            ' Columns 2 to 4 show "-" until bkupHistoryReadSub fills them, so old values never
            ' remain beside new rows.
            DataGridView1.Rows(rCtr).Cells(2).Value = "-"
            DataGridView1.Rows(rCtr).Cells(3).Value = "-"
            DataGridView1.Rows(rCtr).Cells(4).Value = "-"
        Next
        tsLabel1.Text = "バックアップ履歴を読み込み中です"
        Application.DoEvents()
        bkupHistoryReadSub(sizeOption, DataGridView1)
        ControlEnabledSub(True)
        Me.Cursor = Cursors.Default
        tsLabel1.Text = ""
    End Sub
    Public Sub ControlEnabledSub(ByVal TrueFalse As Boolean)
        ' Turning off ControlBox also removes the title-bar close button, so the window cannot be
        ' closed during work.
        ControlBox = TrueFalse
        tsExit.Enabled = TrueFalse
        tsStart.Enabled = TrueFalse
        tsHelp.Enabled = TrueFalse
        DataGridView1.Enabled = TrueFalse
        folderBtn.Enabled = TrueFalse
        TextBox1.Enabled = TrueFalse
        TextBox1.Enabled = TrueFalse
        SizeBtn.Enabled = TrueFalse
    End Sub
    Private Sub toolTipSub()
        ToolTip1.SetToolTip(TextBox1, "リストアするデータが入ったフォルダを指定する")
        ToolTip1.SetToolTip(folderBtn, "リストアするデータが入ったフォルダを選択する")
        ToolTip1.SetToolTip(SizeBtn, "バックアップしたサイズを計算する")
    End Sub
    Private Sub ToolStrip1_MouseEnter_ToolTip(sender As Object, e As EventArgs) Handles tsStart.MouseEnter, tsHelp.MouseEnter, tsExit.MouseEnter
        ToolStrip1.ShowItemToolTips = False
        ToolTip1.AutoPopDelay = 5000
        ToolTip1.IsBalloon = True
        ' Reads ToolTipText from the hovered item by late binding and shows it as a balloon on the
        ' strip; item tooltips are turned off first so that only one tip appears.
        ToolTip1.SetToolTip(ToolStrip1, CStr(sender.tooltiptext))
    End Sub
    ''' <summary>
    ''' Moving over the strip off its buttons turns item tooltips back on and clears the balloon.
    ''' </summary>
    Private Sub ToolStrip1_MouseMove(sender As Object, e As MouseEventArgs) Handles ToolStrip1.MouseMove
        If Not TypeOf ToolStrip1.GetItemAt(e.Location) Is ToolStripButton Then
            ToolStrip1.ShowItemToolTips = True
            ToolTip1.SetToolTip(CType(sender, Control), "")
        End If
    End Sub
    Private Sub ToolTip1_Popup(sender As Object, e As PopupEventArgs) Handles ToolTip1.Popup
        ' Every popup of ToolTip1 gets a fixed 500×50 size, whatever its text.
        e.ToolTipSize = New Size(500, 50)
    End Sub
End Class
End Namespace
