' Backs up the diary root folder TALNOREL_Path into a new time-stamped subfolder of BkupFolder,
' then trims older backup subfolders down to the count BkupLoop. Creating the form shows it
' modally; Load reads the settings and Shown fills the history grid. Start runs BackupGoSub:
' BackupReady, goBackupSub, pruning, then a history reload. BackupReady must run before
' goBackupSub because it sets the subFolder field that the recursive copy writes into. Option
' Strict Off permits the late-bound sender.tooltiptext call and the implicit conversion of IIf's
' Object result to Color.
Option Strict Off
Option Explicit On
Imports LorraRia
Imports TRZR_Help.NX
Namespace SelmeRix.NX

''' <summary>
''' Modal dialog that copies everything under TALNOREL_Path into a new time-stamped subfolder of
''' BkupFolder, then deletes the oldest subfolders beyond BkupLoop.
''' </summary>
Public Class frmSBackup
    ''' <summary>
    ''' Destination folder for the current run. BackupReady sets it; goBackupSub and
    ''' FolderFileCopySub read it, so a copy started without BackupReady would use the previous
    ''' run's path.
    ''' </summary>
    Dim subFolder As String
    ''' <summary>
    ''' Files copied so far in the current run; goBackupSub resets it to 0 before the copy starts.
    ''' </summary>
    Dim fCtr1 As Long
    ''' <summary>
    ''' Total file count for the current run, used as the progress denominator in FolderFileCopySub.
    ''' </summary>
    Dim fCtr2 As Long
    Dim backupSize As Long
    '------------------------------
    '       Form作成時処理
    '------------------------------
    Public Sub New()
        MyBase.New()
        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
        ' ShowDialog runs inside the constructor, so New returns only after the dialog has closed.
        Me.ShowDialog()
    End Sub

    '------------------------------
    '       Form初期化処理
    '------------------------------
    Private Sub frmSBackup_Load( ByVal eventSender As System.Object,  ByVal eventArgs As System.EventArgs) Handles Me.Load
        'Form名をグローバル変数に代入
        fmSBackup = Me

        'API関数を実行
        registrySub()

        'ルートフォルダーが存在するか確認
        If Not System.IO.Directory.Exists(TALNOREL_Path) Then
            ' The message box shows the check result; the Close and Exit calls below then follow
            ' it.
            MsgBox("徒然Diary.NXのルートフォルダが存在しないため処理を継続できません", MsgBoxStyle.Information, "徒然Diary.NX")

            Me.Close()
            System.Windows.Forms.Application.Exit()
        End If

        Dim obj As CompactPath
        ' Dark mode is read from the StartUp section, defaulting to "False", and is applied before
        ' any colour-dependent initial values are set.
        CommonInitializeSub(Me)

        DarkMode = CBool(GetSetting("TALNOREL_Diary.NP", "StartUp", "DarkMode", "False"))
        Dim DarkmodeClass As New LorraRia.DarkMode
        DarkmodeClass.ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)
        DarkmodeClass.DarkMode_DataGridView_Sub(DarkMode, DataGridView1, BaseMiddleColor, BaseMiddleColor2)

        '初期値を設定
        TextBox1.BackColor = IIf(DarkMode, BaseLightColor, Color.White)
        ' Defaults are 5 generations and an empty folder. An empty BkupFolder is rejected later in
        ' BackupGoSub.
        BkupLoop = CInt(GetSetting("TALNOREL_Diary.NP", "Backup", "BkupLoop", 5))
        BkupFolder = GetSetting("TALNOREL_Diary.NP", "Backup", "BkupFolder", "")
        ' The box shows the shortened text from CompactPathStringPro, while the full path stays in
        ' the tooltip and in BkupFolder.
        obj = New CompactPath(BkupFolder, TextBox1, Me)
        TextBox1.Text = obj.CompactPathStringPro
        obj = Nothing
        ToolTip1.SetToolTip(TextBox1, BkupFolder)
        NumericUpDown1.Text = CStr(BkupLoop)
        tsLabel1.Text = ""
        ' toolTipSub runs after the tooltip is set to BkupFolder above, so TextBox1's tooltip ends
        ' up as the fixed help text until folderBtn sets it to a path again.
        Label12.Text = ""
        'ツールチップ作成
        toolTipSub()
    End Sub
    '--------------------------------
    '       Form colorリボン
    '--------------------------------
    Public Sub frmSBackup_Paint(ByVal sender As System.Object , ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        Dim obj As New Gradation
        obj.ControlGradation(Me, e.Graphics, BaseMiddleColor, BaseLightColor, SystemColors.Control, 3)
        obj = Nothing
    End Sub
    Public Sub StatusStrip1_Paint(sender As Object, e As PaintEventArgs) Handles StatusStrip1.Paint
        Dim obj As New Gradation
        obj.ControlGradation(StatusStrip1, e.Graphics, BaseMiddleColor, BaseLightColor, SystemColors.Control, 3)
    End Sub
    '------------------------------
    '       Form表示後処理
    '------------------------------
    Private Sub frmSBackup_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        'DataGridViewを初期化
        DataGridView1.ClearSelection()

        'バックアップ履歴を読込
        BkupHistoryReadAndDispSub("")

        'テキストボックス内の選択を解除
        TextBox1.SelectionLength = 0
        ' Moving focus to the status label keeps the caret and any selection out of TextBox1.
        tsLabel1.Select()
    End Sub

    '------------------------------
    '       Form終了時処理
    '------------------------------
    Private Sub frmSBackup_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' The spinner value is saved on every close, even when no backup was run.
        SaveSetting("TALNOREL_Diary.NP", "Backup", "BkupLoop", CStr(NumericUpDown1.Value))

        fmSBackup.Dispose()
        fmSBackup = Nothing

        'ヘルプが開かれていたら消しておく   
        Dim frm1 As Form
        ' Help is opened non-modally from tsHelp, so it is found here by its form name and closed
        ' with this dialog; only the first match is closed.
        For Each frm1 In Application.OpenForms
            If frm1.Name = "frmHelp" Then
                frm1.Close()
                Exit For
            End If
        Next
    End Sub
    '--------------------------------
    '       Formでの制御キー
    '--------------------------------
    Private Sub frmSBackup_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' tsStart is disabled whenever ControlEnabledSub(False) is in effect, so Esc cannot close
        ' the form while a backup or history read is running.
        If e.KeyCode = Keys.Escape And tsStart.Enabled = True Then
            'Escを押したときの処理
            Me.Close()
        End If
    End Sub
    '------------------------------
    '       DataGridView1行番号
    '------------------------------
    Private Sub DataGridView1_RowPostPaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs) Handles DataGridView1.RowPostPaint
        ' 行ヘッダーに行インデックスを設定する
        Dim rect As New Rectangle(e.RowBounds.Location.X, e.RowBounds.Location.Y, DataGridView1.RowHeadersWidth - 4, DataGridView1.Rows(e.RowIndex).Height)
        ' Row numbers are 1-based, so row index 0 is drawn as "1". The text is right-aligned in
        ' the header, 4 px short of its right edge.
        TextRenderer.DrawText(e.Graphics, (e.RowIndex + 1).ToString(), DataGridView1.RowHeadersDefaultCellStyle.Font, rect, DataGridView1.DefaultCellStyle.ForeColor, TextFormatFlags.VerticalCenter Or TextFormatFlags.Right)
    End Sub
    ''' <summary>
    ''' Clearing the selection and current cell on every click keeps the grid display-only.
    ''' </summary>
    Private Sub DataGridView1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridView1.Click
        'DataGridViewを初期化
        DataGridView1.ClearSelection()
        DataGridView1.CurrentCell = Nothing
    End Sub
    '---------------------------------------
    '       バックアップ先フォルダ選択
    '---------------------------------------
    Private Sub folderBtn_Click(ByVal eventSender As System.Object , ByVal eventArgs As System.EventArgs) Handles folderBtn.Click
        ' FolderBrowserDialogオブジェクトを作成する
        Using fbd As New FolderBrowserDialog
            ' ルートフォルダを指定する
            ' デフォルトでDesktop
            fbd.RootFolder = System.Environment.SpecialFolder.MyComputer
            ' 「新しいフォルダの作成」ボタンを表示する
            ' デフォルトでTrue
            fbd.ShowNewFolderButton = True
            ' ダイアログの説明を設定する
            fbd.Description = "バックアップ先のフォルダを指定して下さい"
            ' ダイアログを表示する
            If fbd.ShowDialog() = DialogResult.OK Then
                ' A chosen folder is stored in the registry immediately, not at close, and the
                ' history grid is reloaded for the new location.
                BkupFolder = fbd.SelectedPath
                Dim obj As CompactPath
                obj = New CompactPath(fbd.SelectedPath, TextBox1, Me)
                TextBox1.Text = obj.CompactPathStringPro
                obj = Nothing
                ToolTip1.SetToolTip(TextBox1, BkupFolder)
                SaveSetting("TALNOREL_Diary.NP", "Backup", "BkupFolder", BkupFolder)

                '履歴を読込
                BkupHistoryReadAndDispSub("")
            End If
        End Using
    End Sub
    '----------------------------------------------
    '       バックアップ容量計算ボタン
    '----------------------------------------------
    Private Sub SizeBtn_Click(sender As Object, e As EventArgs) Handles SizeBtn.Click
        ControlEnabledSub(False)
        tsLabel1.Text = ""
        Label12.Text = ""

        Me.Cursor = Cursors.WaitCursor
        ' The "size" option is passed through to bkupHistoryReadSub, whereas every other caller
        ' passes "".
        BkupHistoryReadAndDispSub("size")
        ControlEnabledSub(True)

        ProgressBar1.Value = 0

        Label12.Text = ""
        tsLabel1.Text = ""
        Me.Cursor = Cursors.Default
    End Sub

    '----------------------------------------------------------
    '       ToolStrip1中段ラベル  マウス進入・退出時処理
    '----------------------------------------------------------
    Private Sub ToolStrip1_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsExit.MouseEnter, tsStart.MouseEnter, tsHelp.MouseEnter
        ' The same three items also trigger ToolStrip1_MouseEnter_ToolTip, so both handlers run on
        ' each enter.
        Me.Cursor = Cursors.Hand
    End Sub
    Private Sub ToolStrip1_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsExit.MouseLeave, tsStart.MouseLeave, tsHelp.MouseLeave
        Me.Cursor = Cursors.Default
    End Sub
    '----------------------------------------------------------
    '       ToolStrip1中段ツールバーボタン押下時処理
    '----------------------------------------------------------
    Private Sub ToolStrip1_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked
        ' Items are dispatched by their Name string, so renaming a ToolStrip item in the designer
        ' silently drops its action here.
        Select Case e.ClickedItem.Name
            Case "tsExit"
                Me.Close()
            Case "tsStart"
                BackupGoSub()
            Case "tsHelp"
                Dim obj As New frmHelp
                obj.cmdLinkAddress = "Benri.htm#0081"
                ' The help form is owned by this dialog. Setting obj to Nothing only drops the
                ' local reference and leaves the form open.
                obj.Show(Me)

                obj = Nothing
            Case Else
                '処理なし
        End Select
    End Sub
    '----------------------------------------------
    '       バックアップ処理
    '----------------------------------------------
    Private Sub BackupGoSub()
        ' Steps run in a fixed order: validate the folder, BackupReady (free space and subFolder),
        ' goBackupSub (copy), BkupFolderGet (count), prune, then reload the history.
        Dim folderMissing As Boolean = False

        ControlEnabledSub(False)
        tsLabel1.Text = ""
        Label12.Text = ""

        Me.Cursor = Cursors.WaitCursor

        'NumericUpDown1の値を代入
        BkupLoop = CInt(NumericUpDown1.Text)

        DataGridView1.ClearSelection()

        Try
            'バックアップ先のフォルダ名があるか確認
            If BkupFolder = "" Then
                MsgBox("フォルダ名が指定されていません", MsgBoxStyle.Critical, "徒然Diary.NX")
                folderMissing = True
            ElseIf Not System.IO.Directory.Exists(BkupFolder) Then
                MsgBox("指定したフォルダが存在しません", MsgBoxStyle.Critical, "徒然Diary.NX")
                folderMissing = True
            End If

            'バックアップに必要な容量を確認
            If folderMissing = False Then
                ' BackupReady shows its own message when space is short, so a False result here
                ' just skips to the cleanup below.
                If BackupReady() = True Then
                    'バックアップを実行
                    goBackupSub()

                    'バックアップ先のバックアップフォルダ数と指定数に差異があれば古いものを削除
                    Dim subFolderCtr As Integer = BkupFolderGet()

                    tsLabel1.Text = "後処理中です"
                    Application.DoEvents()

                    ' The inner Try keeps pruning errors apart from copy errors: the new backup
                    ' already exists, so those errors get a warning rather than the outer critical
                    ' message.
                    Try
                        '指定回数より大きければ回数が減るように
                        If subFolderCtr > BkupLoop Then
                            Dim f As Integer
                            ' Deletes dirPathTbl entries 0 through subFolderCtr-BkupLoop-1. For
                            ' example, 7 folders with BkupLoop 5 deletes indices 0 and 1, leaving
                            ' 5.
                            For f = 0 To subFolderCtr - BkupLoop - 1 Step 1
                                My.Computer.FileSystem.DeleteDirectory(dirPathTbl(f), FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently, FileIO.UICancelOption.DoNothing)
                            Next
                        End If
                        '履歴を読込
                        BkupHistoryReadAndDispSub("")
                        MsgBox("バックアップが正常に終了しました", MsgBoxStyle.Information, "徒然Diary.NX")
                    Catch ex As Exception
                        Me.Cursor = Cursors.Default
                        MsgBox("バックアップ自体は正常に終了しましたが、" & Chr(13) & Chr(10) & "過去のデータを削除する後処理中に異常が発生しました。" & Chr(13) & Chr(10) & ex.Message, MsgBoxStyle.Exclamation, "徒然Diary.NX")
                    End Try
                End If
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            ' A copy error rethrown by goBackupSub reaches here after goBackupSub has already
            ' shown its own box, so the user sees two messages.
            MsgBox("バックアップ中に異常が発生しました。" & vbCrLf & vbCrLf & ex.Message & vbCrLf & ex.ToString, vbCritical, "徒然Diary.NX")
        End Try

        ' These resets sit after the outer Try rather than in a Finally. They still always run,
        ' because both Catch blocks handle the exception.
        ControlEnabledSub(True)
        ProgressBar1.Value = 0
        Label12.Text = ""
        tsLabel1.Text = ""
        Me.Cursor = Cursors.Default
    End Sub

    '----------------------------------------------
    '       バックアップ先に十分な空きがあるか
    '----------------------------------------------
    Private Function BackupReady() As Boolean
        'バックアップ先の空き容量があるか確認
        Dim backupInfo As String = Now.ToString("yyyyMMdd") & Now.ToString("T").Replace(":", "")
        ' The name is DiaryBackup + yyyyMMdd + the long time pattern with colons removed. A time
        ' of 14:05:09 gives a suffix ending in 140509, so two runs in the same second target the
        ' same folder.
        subFolder = BkupFolder & "\" & "DiaryBackup" & backupInfo

        tsLabel1.Text = "空き容量を確認中です"
        Application.DoEvents()

        'バックアップに必要な容量を計測
        Dim backupSize As Long = Int(getFolderSize(TALNOREL_Path) / 1024)

        'バックアップ先の空き容量
        Dim di As New System.IO.DriveInfo(BkupFolder)
        ' Free space comes from the drive that holds BkupFolder.
        If Int(di.AvailableFreeSpace / 1024) < backupSize Then
            MsgBox("バックアップ先に十分な空き容量がありません。処理を中断します", MsgBoxStyle.Critical, "徒然Diary.NX")
            Return False
        End If
        '戻り値
        Return True
    End Function
    '----------------------------------------------
    '       バックアップを実行
    '----------------------------------------------
    Private Sub goBackupSub()

        '開始
        Try
            If Not System.IO.Directory.Exists(subFolder) Then
                ' CreateDirectory also creates any missing parent folders.
                System.IO.Directory.CreateDirectory(subFolder)
            End If

            tsLabel1.Text = "ファイル件数をカウントしています"
            Application.DoEvents()
            'ファイル数をカウント
            fCtr2 = FileCount(TALNOREL_Path)

            tsLabel1.Text = "バックアップ中です"
            Application.DoEvents()
            fCtr1 = 0
            'フォルダ内ファイル書き込み
            FolderFileCopySub(TALNOREL_Path)
        Catch ex As Exception
            ' Copy errors are shown here and passed on, so BackupGoSub does not trim old
            ' generations or show its completion message.
            MsgBox("バックアップ中に異常が発生しました。OKボタンを押すと処理を続けます｡" & Chr(13) & Chr(10) & Chr(13) & Chr(10) & ex.ToString, MsgBoxStyle.Critical, "徒然Diary.NX")
            ' Throw without an argument rethrows the original exception with its stack trace
            ' intact, so BackupGoSub's outer Catch sees it.
            Throw
        Finally
            tsLabel1.Text = ""
        End Try
    End Sub
    '----------------------------------------------
    '       フォルダ内全てのファイルをコピー
    '----------------------------------------------
    Private Sub FolderFileCopySub(fo As String)
        Dim stDirPath As String

        ' The recursion is depth-first: each subfolder's files are copied before the files of its
        ' parent folder.
        For Each stDirPath In System.IO.Directory.GetDirectories(fo)
            FolderFileCopySub(stDirPath)
        Next

        For Each stFilePath As String In System.IO.Directory.GetFiles(fo)
            ' Mid removes the TALNOREL_Path prefix, so TALNOREL_Path\Data becomes \Data under subFolder. A
            ' target folder is created only when it holds a file, so empty source folders are not
            ' copied.
            If Not System.IO.Directory.Exists(subFolder & "\" & Mid(fo, Len(TALNOREL_Path) + 1)) Then
                System.IO.Directory.CreateDirectory(subFolder & "\" & Mid(fo, Len(TALNOREL_Path) + 1))
            End If

            'ファイルをコピーする
            fCtr1 += 1
            ' The two-argument File.Copy does not overwrite, so a file that already exists at the
            ' destination throws and ends the backup.
            System.IO.File.Copy(stFilePath, subFolder & "\" & Mid(stFilePath, Len(TALNOREL_Path) + 1))
            ' CInt rounds half to even. For example, 37 of 200 gives 18.5, which rounds to 18; the
            ' bar stays within 0–100 as long as fCtr1 does not exceed fCtr2.
            ProgressBar1.Value = CInt(fCtr1 * 100 / fCtr2)
            ' With "##,###" formatting, 1234 displays as "1,234".
            Label12.Text = fCtr1.ToString("##,###") & "/" & fCtr2.ToString("##,###")
            ' DoEvents repaints the progress bar and label between files. Input stays blocked only
            ' because the caller has disabled the controls.
            Application.DoEvents()
        Next
    End Sub

    '------------------------------------------------------
    '       バックアップ履歴を読み取る
    '------------------------------------------------------
    Private Sub BkupHistoryReadAndDispSub(sizeOption As String)
        Me.Cursor = Cursors.WaitCursor
        ' Disabling the controls before DoEvents stops the user from starting another action
        ' mid-read.
        ControlEnabledSub(False)

        For i As Integer = 0 To DataGridView1.Rows.Count - 1 Step 1
            ' Columns 2–4 of existing rows are reset to "-", so any cell the reader does not fill
            ' shows "-" rather than a value from the previous read.
            DataGridView1.Rows(i).Cells(2).Value = "-"
            DataGridView1.Rows(i).Cells(3).Value = "-"
            DataGridView1.Rows(i).Cells(4).Value = "-"
        Next

        tsLabel1.Text = "バックアップ履歴を読み込み中です"
        Application.DoEvents()

        bkupHistoryReadSub(sizeOption, DataGridView1)

        ' This re-enables the controls on return, even when called from BackupGoSub or
        ' SizeBtn_Click while they still have work to do.
        ControlEnabledSub(True)
        Me.Cursor = Cursors.Default
        tsLabel1.Text = ""
    End Sub

    '--------------------------------------------------------
    '       Form全コントロールの操作を無効にする
    '--------------------------------------------------------
    Private Sub ControlEnabledSub(TrueFalse As Boolean)
        ' Setting ControlBox to False hides the title-bar close button, so the window cannot be
        ' closed during a run either.
        Me.ControlBox = TrueFalse
        tsExit.Enabled = TrueFalse
        tsStart.Enabled = TrueFalse
        tsHelp.Enabled = TrueFalse
        DataGridView1.Enabled = TrueFalse
        folderBtn.Enabled = TrueFalse
        TextBox1.Enabled = TrueFalse
        NumericUpDown1.Enabled = TrueFalse
        SizeBtn.Enabled = TrueFalse
    End Sub

    '--------------------------------------------------------
    '       ツールチップ作成
    '--------------------------------------------------------
    Private Sub toolTipSub()
        Me.ToolTip1.SetToolTip(Me.TextBox1, "ここで指定したフォルダ内に自動的にバックアップ用サブフォルダが用意される")
        Me.ToolTip1.SetToolTip(Me.GroupBox2, "例えば「3」の場合､左のルートフォルダの中に最大３個のサブフォルダが作られ、" & Chr(13) & Chr(10) & _
                                             "そこに繰り返してバックアップが行われる")
        Me.ToolTip1.SetToolTip(Me.NumericUpDown1, "例えば「3」の場合､左のルートフォルダの中に最大３個のサブフォルダが作られ、" & Chr(13) & Chr(10) & _
                                                  "そこに繰り返してバックアップが行われる")
        Me.ToolTip1.SetToolTip(Me.folderBtn, "バックアップ先のルートフォルダを選択する")
        Me.ToolTip1.SetToolTip(Me.SizeBtn, "バックアップしたサイズを計算する")
    End Sub

    Private Sub ToolStrip1_MouseEnter_ToolTip(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsExit.MouseEnter, tsStart.MouseEnter, tsHelp.MouseEnter
        ToolStrip1.ShowItemToolTips = False
        ToolTip1.AutoPopDelay = 5 * 1000
        ToolTip1.IsBalloon = True

        ' The late-bound sender.tooltiptext call shows the hovered item's own ToolTipText as a
        ' balloon on the whole strip, with item tooltips turned off first so two tips do not
        ' appear.
        ToolTip1.SetToolTip(Me.ToolStrip1, sender.tooltiptext)
    End Sub
    Private Sub ToolStrip1_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ToolStrip1.MouseMove
        ' Moving over the strip off its buttons turns item tooltips back on and clears the balloon text.
        If Not TypeOf ToolStrip1.GetItemAt(e.Location) Is ToolStripButton Then
            ToolStrip1.ShowItemToolTips = True
            ToolTip1.SetToolTip(CType(sender, Control), "")
        End If
    End Sub
    Private Sub ToolTip1_Popup(ByVal sender As Object, ByVal e As System.Windows.Forms.PopupEventArgs) Handles ToolTip1.Popup
        ' Every popup of ToolTip1 is forced to 500 × 50 px, including the two-line texts set in
        ' toolTipSub.
        e.ToolTipSize = New Size(500, 50)
    End Sub
End Class
End Namespace
