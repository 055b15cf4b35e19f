' Exports diary entries for a chosen date range as plain text or rich text, either merged into one
' file or written as one file per date. Load sets the defaults and fills the page selector, and
' the tsStart button runs ExportSub, which hands off to goExportSub for one file or goExportSub2
' for a folder. Both walk the range twice: the first pass counts the days that DiaryDataCheck
' accepts, for the progress display, and the second calls diaryReadSub to build each day's content
' in RtfBuffer2. The single-file path adds a date header through diaryJointSub, collects
' everything in RtfBuffer1 and saves it once at the end. Dates are kept as yyyy/MM/dd strings in
' shared fields, and a disabled tsStart marks an export in progress, which blocks closing and path
' resets.
Imports System.ComponentModel
Imports System.IO
Imports System.Windows.Forms
Imports LorraRia
Namespace JaldaZa.NX

Public Class frmExport

    ''' <summary>
    ''' Range bounds are copied from the date pickers' Text when an export starts; the loops compare
    ''' them as strings against currentDate.
    ''' </summary>
    Dim firstDate As String
    Dim lastDate As String
    ''' <summary>
    ''' The day being processed, held as a yyyy/MM/dd string; diaryJointSub reads it for the header,
    ''' and goExportSub2 reads it for the file name.
    ''' </summary>
    Dim currentDate As String
    ''' <summary>
    ''' The last chosen output: a file path after a single-file export, or a folder after a per-date
    ''' export. EditorGoSub opens it only if it is an existing file.
    ''' </summary>
    Dim pathString As String
    ''' <summary>
    ''' Counts the days actually written; the completion message reports it.
    ''' </summary>
    Dim outCtr As Integer
    ''' <summary>
    ''' Collects the whole single-file output; it is cleared once per export and saved at the end.
    ''' </summary>
    Dim RtfBuffer1 As New RichTextBox
    ''' <summary>
    ''' Holds the loaded day file first, then is reused to hold that day's assembled export content.
    ''' </summary>
    Dim RtfBuffer2 As New RichTextBox
    ''' <summary>
    ''' Scratch buffer for the date header line that diaryJointSub builds.
    ''' </summary>
    Dim RtfBuffer3 As New RichTextBox

    Public Sub New()

        InitializeComponent()
        CommonInitializeSub(Me)
        ' The form is shown modally from its own constructor, so creating it blocks until the
        ' dialog closes.
        ShowDialog()

    End Sub

    Private Sub frmExport_Load(sender As Object, e As EventArgs) _
          Handles MyBase.Load

        ' The dark-mode flag is read from saved settings on every load, so changes made elsewhere
        ' take effect the next time the form opens.
        DarkMode = CBool(GetSetting("TALNOREL_Diary.NP", "StartUp", "DarkMode", CStr(False)))
        Dim objDm As New DarkMode()
        objDm.ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)
        ' ---------------------------------------------------------------------------
        fmExport = Me
        ProgressBar1.Visible = False
        Label4.Text = ""
        tsEditor.Enabled = False

        ' PerformClick raises Radio1_2_Click as well as checking the button, so the path and the
        ' editor button start out reset.
        Radio1.PerformClick()       '1個のファイルにプリントオプション
        DateTimePicker1.Text = Today
        DateTimePicker2.Text = Today

        Radio3.Checked = True
        pathString = ""
        Label6.Text = ""

        Combo2.Items.Clear()
        Combo2.Items.Add("全ページ")
        Combo2.Items.Add("先頭ページ")
        ' Entries 0 and 1 are fixed, so combo index k from 2 upward names tabName(k-2), while
        ' diaryReadSub reads RtfBuffer(k-1) for it. The loop adds tab2PageSu-1 tab names.
        For i = 0 To tab2PageSu - 2              'インデックスシートの数（標題シートと備考シートを除く）
            Combo2.Items.Add(tabName(i))
        Next
        Combo2.SelectedIndex = 0

        ToolTipTextSub()

    End Sub

    Public Sub frmExport_Paint(sender As Object, e As PaintEventArgs) _
           Handles MyBase.Paint
        Dim objGrad As New Gradation()
        objGrad.ControlGradation(Me, e.Graphics, BaseMiddleColor,
                                 SystemColors.Control, SystemColors.Control, 1)
    End Sub

    Public Sub Panel1_Paint(sender As Object, e As PaintEventArgs) _
           Handles Panel1.Paint
        Dim objGrad As New Gradation()
        objGrad.ControlGradation(Panel1, e.Graphics, BaseMiddleColor,
                                 BaseLightColor, SystemColors.Control, 3)
    End Sub

    Private Sub frmExport_Shown(sender As Object, e As EventArgs) _
            Handles MyBase.Shown

        Me.Label4.Select()

    End Sub

    Private Sub frmExport_Closing(sender As Object, e As CancelEventArgs) _
            Handles MyBase.Closing
        ' tsStart stays disabled for the whole export, so closing is refused until it finishes.
        If Not tsStart.Enabled Then
            e.Cancel = True
            Exit Sub
        End If
        ' Clears the shared reference so nothing keeps using this form after it closes.
        fmExport.Dispose()
        fmExport = Nothing
        ' ヘルプウィンドウを閉じる ------------------------------------------
        For Each openForm As Form In Application.OpenForms
            If openForm.Name = "frmHelp" Then
                openForm.Close()
                Exit For
            End If
        Next
    End Sub

    Private Sub frmExport_KeyDown(sender As Object, e As KeyEventArgs) _
            Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then Close()
    End Sub

    Private Sub Radio1_2_Click(sender As Object, e As EventArgs) _
            Handles Radio1.Click, Radio2.Click
        ' A format change while idle drops the remembered output, because the old path may be a
        ' file or a folder that no longer matches the mode; sender is late-bound to read Checked.
        If tsStart.Enabled AndAlso sender.Checked Then
            pathString = ""
            tsEditor.Enabled = False
        End If
    End Sub

    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) _
            Handles DateTimePicker1.ValueChanged
        ' Compares the Text values as strings, which orders them by date only when the display
        ' format sorts chronologically. Setting the other picker raises its own ValueChanged,
        ' which then finds the two equal and stops.
        If DateTimePicker1.Text > DateTimePicker2.Text Then DateTimePicker2.Text = DateTimePicker1.Text
    End Sub

    Private Sub DateTimePicker2_ValueChanged(sender As Object, e As EventArgs) _
            Handles DateTimePicker2.ValueChanged
        ' Mirror of the rule above: the first date is pulled back so that first is never after
        ' last.
        If DateTimePicker1.Text > DateTimePicker2.Text Then DateTimePicker1.Text = DateTimePicker2.Text
    End Sub

    ''' <summary>
    ''' Shares these events with ToolStrip1_MouseEnter_ToolTip; both handlers run on each enter.
    ''' </summary>
    Private Sub ToolStrip1_MouseEnter(sender As Object, e As EventArgs) _
            Handles tsExit.MouseEnter, tsEditor.MouseEnter, tsStart.MouseEnter, tsHelp.MouseEnter
        Cursor = Cursors.Hand
    End Sub

    Private Sub ToolStrip1_MouseLeave(sender As Object, e As EventArgs) _
            Handles tsExit.MouseLeave, tsEditor.MouseLeave, tsStart.MouseLeave, tsHelp.MouseLeave
        Cursor = Cursors.Default
    End Sub

    Private Sub ToolStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) _
            Handles ToolStrip1.ItemClicked
        Select Case e.ClickedItem.Name
            '-------------------------------------------------------------------
            Case "tsExit"
                Me.Close()
                '-------------------------------------------------------------------
            Case "tsEditor"
                Call EditorGoSub()
                '-------------------------------------------------------------------
            Case "tsStart"
                ' Disabling tsStart here is the busy flag that Closing and Radio1_2_Click test; it
                ' is re-enabled after ExportSub returns, even when ExportSub reports an error
                ' through its own catch.
                tsStart.Enabled = False
                Call ExportSub()
                tsStart.Enabled = True
                '-------------------------------------------------------------------
            Case "tsHelp"
                With New TRZR_Help.NX.frmHelp
                    .cmdLinkAddress = "Hojo.htm#0050"
                    .Show(Me)
                End With
                '-------------------------------------------------------------------
        End Select

    End Sub

    Private Sub ExportSub()
        Label4.Text = ""
        Try
            ' The range is fixed here, so changing the pickers during an export does not affect
            ' the running loops.
            firstDate = DateTimePicker1.Text
            lastDate = DateTimePicker2.Text

            If Radio1.Checked Then                 '１個のファイルにプリントオプション
                ' ５）-１　エクスポートボタン押下
                tsEditor.Enabled = False
                ' The editor button is enabled only after the single-file export, since pathString
                ' then names a file that EditorGoSub can open.
                goExportSub()
                tsEditor.Enabled = True
                '
            Else                                    '日付ごとに別のファイルにプリントオプション
                ProgressBar1.Visible = True
                tsEditor.Enabled = False
                ' After a per-date export pathString names a folder, so the editor button stays
                ' disabled.
                goExportSub2()
                tsEditor.Enabled = False
                '
            End If
        Catch ex As Exception
            MsgBox("エクスポートが異常終了しました。" & vbCrLf & vbCrLf & ex.Message & vbCrLf & ex.ToString, MsgBoxStyle.Critical, "徒然Diary.NX")
        End Try
    End Sub

    Private Sub EditorGoSub()
        ' エディタ動作 ----------------------------------------------------------------
        Try
            ' Process.Start opens the file with the program that Windows associates with its
            ' extension; a missing file does nothing.
            If System.IO.File.Exists(pathString) = True Then
                System.Diagnostics.Process.Start(pathString)
            End If
        Catch ex As Exception
            MsgBox("エデイタを起動できませんでした", MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxSetForeground, "徒然Diary.NX")
        End Try

    End Sub

    Private Sub goExportSub()

        ' ファイル選択 ----------------------------------------------------------------
        'SaveFileDialogクラスのインスタンスを作成
        Application.DoEvents()
        Using sfd As New SaveFileDialog()
            '
            'はじめのファイル名を指定する
            sfd.CheckFileExists = True
            If Radio3.Checked Then
                sfd.FileName = "新しいファイル.txt"
                sfd.Filter = "すべてのファイル (*.*)|*.*|テキストファイル (*.txt)|*.txt"
            ElseIf Radio4.Checked Then
                sfd.FileName = "新しいファイル.rtf"
                sfd.Filter = "すべてのファイル (*.*)|*.*|リッチテキストファイル (*.rtf)|*.rtf"
            End If
            ' Starts browsing at the root of the drive the program runs from.
            sfd.InitialDirectory = System.IO.Path.GetPathRoot(Application.StartupPath)
            '[ファイルの種類]で最初に選択されるものを指定する
            '何番目のフィルタかを指定する（1から始まる数）
            sfd.FilterIndex = 2
            sfd.Title = "出力先ファイルを選択して下さい"
            'ダイアログボックスを閉じる前に現在のディレクトリを復元するようにする
            sfd.RestoreDirectory = True
            sfd.AddExtension = True
            '既に存在するファイル名を指定したとき警告する
            'デフォルトでTrueなので指定する必要はない
            sfd.OverwritePrompt = True
            '存在しないパスが指定されたとき警告を表示する
            'デフォルトでTrueなので指定する必要はない
            sfd.CheckFileExists = False
            sfd.CheckPathExists = True
            'ダイアログを表示する
            If sfd.ShowDialog() = DialogResult.OK Then
                '
                ' ５）-２　保存先ファイル（外部ファイル）の名前を取得する
                ProgressBar1.Visible = True
                pathString = sfd.FileName
                Label4.Text = pathString
                Cursor.Current = Cursors.WaitCursor
                '
                Dim errDate As String = ""
                Dim errCtr As Integer = 0
                Dim outMax As Integer = 0
                Dim outKtr As Integer = 0
                Try
                    currentDate = firstDate
                    ' First pass: counts the dates with data so the progress shows outKtr/outMax.
                    ' Stepping with AddDays(1) and reformatting keeps the strings comparable with
                    ' lastDate.
                    Do While currentDate <= lastDate
                        If DiaryDataCheck(currentDate) Then               ' データ確認
                            outMax += 1
                        End If
                        currentDate = CDate(currentDate).AddDays(1).ToString("yyyy/MM/dd")
                    Loop
                    '
                    RtfBuffer1.Clear()
                    outCtr = 0
                    '
                    currentDate = firstDate
                    Do While currentDate <= lastDate
                        If DiaryDataCheck(currentDate) Then               ' データ確認
                            outKtr += 1
                            Label6.Text = outKtr & "/" & outMax
                            ' The same check that counted outMax gates this line, so outMax is at
                            ' least 1 here. The Double result is rounded into Value, e.g. 2 of 3
                            ' gives 66.67, which becomes 67.
                            ProgressBar1.Value = outKtr * 100 / outMax
                            Try
                                ' ５）-３　テキスト選択範囲のコピー：選択プログレッシブ
                                Call diaryReadSub()
                                '
                                ' ５）-４－１　編集済みデータの書き込み
                                Call diaryJointSub()
                            Catch ex As Exception
                                ' Only failures from diaryReadSub arrive here, because
                                ' diaryJointSub catches its own exceptions and shows a message
                                ' instead. The first failing date is kept for the summary.
                                errCtr += 1
                                If errDate = "" Then errDate = currentDate
                            End Try
                            ' Lets the label and progress bar repaint during the long loop.
                            Application.DoEvents()
                        End If
                        currentDate = CDate(currentDate).AddDays(1).ToString("yyyy/MM/dd")
                    Loop
                    ' ５）- 5　編集済みデータを保存先ファイル（外部ファイル）に書き込み
                    If File.Exists(pathString) Then File.SetAttributes(pathString, FileAttributes.Normal)
                    If Radio3.Checked Then
                        RtfBuffer1.SaveFile(pathString, RichTextBoxStreamType.PlainText)
                    ElseIf Radio4.Checked Then
                        RtfBuffer1.SaveFile(pathString, RichTextBoxStreamType.RichText)
                    End If
                    Cursor.Current = Cursors.Default
                    If errCtr > 0 Then
                        Label4.Text = errDate & "など、" & errCtr & "日分が読み込めませんでした"
                    End If
                    ' outCtr counts only the days that diaryJointSub actually appended, so days
                    ' with data but an empty body are not included.
                    MsgBox(IIf(outCtr > 0, CStr(outCtr) & " 日分のデータを出力しました。", "該当するデータは存在しませんでした。"), MsgBoxStyle.Information, "徒然Diary.NX")
                Catch ex As Exception
                    Cursor.Current = Cursors.Default
                    MsgBox("エクスポートが異常終了しました。" & vbCrLf & vbCrLf & ex.Message & vbCrLf & ex.ToString, MsgBoxStyle.Critical, "徒然Diary.NX")
                Finally
                    Label6.Text = ""
                    ProgressBar1.Value = 0
                End Try
                '
                ProgressBar1.Visible = False
            End If
            '
        End Using


    End Sub

    Private Sub diaryReadSub()

        Dim diaryOut As New DiaryReadWrite()
        ' Loads the current day's diary file, taken from the shared rtfFile and datFile values,
        ' into RtfBuffer2.
        diaryOut.diaryLoad(RtfBuffer2, rtfFile, datFile)         ' ファイル読込
        Dim splitter As New DiaryReadWrite()
        ' Splits the loaded content into the shared RtfTopics and the RtfBuffer page array, which
        ' the code below reads.
        splitter.DiarySplit(RtfBuffer2, RtfTopics,
                                 RtfBuffer, fontName1, fontSize1, curTabName, TabSu)
        '
        RtfBuffer2.Clear()
        RtfBuffer3.Clear()
        '
        If Combo2.SelectedIndex = 0 Then                      ' 全ページ
            ' トピックス出力
            If RtfTopics.Text <> "" Then
                ' The "Topics:" prefix makes the text at least 8 characters long, so the
                ' TextLength-1 removal below always has a character to delete.
                RtfBuffer2.Text = "Topics:" & RtfTopics.Text
                '文字の書式設定
                RtfBuffer2.SelectionStart = 0
                RtfBuffer2.SelectAll()
                RtfBuffer2.SelectionFont = New Font(fontName1, fontSize1)
                '改行を取消
                RtfBuffer2.SelectionStart = RtfBuffer2.TextLength - 1
                RtfBuffer2.SelectionLength = 1
                RtfBuffer2.SelectedText = ""
            End If
            '
            ' 日記本文出力
            Dim i As Integer
            For i = 0 To UBound(RtfBuffer)
                If RtfBuffer(i).Text <> "" Then          ' 記事が書かれている
                    ' Pages are separated by one CRLF, and no separator is added before the first
                    ' content.
                    If RtfBuffer2.Text <> "" Then RtfBuffer2.AppendText(vbCrLf)
                    RtfBuffer2.SelectionStart = Len(RtfBuffer2.Text)
                    RtfBuffer2.SelectionLength = 0
                    ' Setting SelectedRtf at a caret placed at the end appends the page with its
                    ' formatting intact, which assigning Text would lose.
                    RtfBuffer2.SelectedRtf = RtfBuffer(i).Rtf
                End If
            Next
            '
        ElseIf Combo2.SelectedIndex = 1 Then                 ' トピックスと１ページ目のみ
            ' トピックス出力
            If RtfTopics.Text <> "" Then
                RtfBuffer2.Text = "Topics:" & RtfTopics.Text
                '文字の書式設定
                RtfBuffer2.SelectionStart = 0
                RtfBuffer2.SelectAll()
                RtfBuffer2.SelectionFont = New Font(fontName1, fontSize1)
            End If
            '
            ' 日記本文（１ページ目）出力
            If RtfBuffer(0).Text <> "" Then
                If RtfBuffer2.Text <> "" Then RtfBuffer2.AppendText(vbCrLf)
                RtfBuffer2.SelectionStart = Len(RtfBuffer2.Text)
                RtfBuffer2.SelectionLength = 0
                RtfBuffer2.SelectedRtf = RtfBuffer(0).Rtf
            End If
            '
        Else
            ' Any other entry exports only that one page: combo index 3, for example, reads
            ' RtfBuffer(2). Topics are left out.
            RtfBuffer2.Rtf = RtfBuffer(Combo2.SelectedIndex - 1).Rtf
        End If

    End Sub

    Private Sub diaryJointSub()

        Try

            ' 本文データがある
            If RtfBuffer2.Text <> "" And
               RtfBuffer2.Text <> vbCrLf Then
                ' Builds a header of the form "■yyyy/MM/dd (ddd)"; "ddd" gives the abbreviated
                ' weekday name for the current culture.
                RtfBuffer3.Text = "■" & currentDate & " (" & CDate(currentDate).ToString("ddd") & ")" & vbCrLf
                If Radio4.Checked Then
                    RtfBuffer3.SelectionStart = 0
                    RtfBuffer3.SelectAll()
                    RtfBuffer3.SelectionFont = New Font(fontName1, fontSize1)
                    ' Inserting the header as RTF keeps the applied font. It goes in at
                    ' RtfBuffer1's current selection, which follows the previously inserted text.
                    RtfBuffer1.SelectedRtf = RtfBuffer3.Rtf
                Else
                    RtfBuffer1.AppendText(RtfBuffer3.Text)
                End If
                If Radio4.Checked Then
                    ' Moves the caret to the end so the body RTF is appended after the header.
                    RtfBuffer1.SelectionStart = RtfBuffer1.TextLength
                    RtfBuffer1.SelectedRtf = RtfBuffer2.Rtf
                Else
                    ' Plain text mode appends text only; the trailing CRLF separates this day from
                    ' the next.
                    RtfBuffer1.AppendText(RtfBuffer2.Text)
                    RtfBuffer1.AppendText(vbCrLf)
                End If
                outCtr += 1
            End If

        Catch ex As Exception
            MsgBox("エクスポートが異常終了しました。" &
                   "出力するデータ量が多すぎる可能性がありますので範囲を狭めて再度処理を行ってみて下さい。" & vbCrLf & vbCrLf & ex.ToString, MsgBoxStyle.Exclamation, "徒然Diary.NX")
        End Try
        '
    End Sub

    Private Sub goExportSub2()

        ' ファイル選択 ----------------------------------------------------------------
        Using FBD As New FolderBrowserDialog()
            ' Browsing is limited to locations under My Computer.
            FBD.RootFolder = Environment.SpecialFolder.MyComputer   'パソコンに置かれているものだけが選択対象

            FBD.ShowNewFolderButton = True                       '[新しいフォルダーを作成する]ボタンを表示
            FBD.Description = "エクスポート先のフォルダを指定して下さい"     'タイトル
            If FBD.ShowDialog() = DialogResult.OK Then
                ProgressBar1.Visible = True
                pathString = FBD.SelectedPath
                Label4.Text = pathString
                ' A trailing backslash, as on a drive root, is removed so that the later
                ' pathString & "\" & name has a single separator.
                If Microsoft.VisualBasic.Right(pathString, 1) = "\" Then
                    pathString = Microsoft.VisualBasic.Left(pathString, Len(pathString) - 1)    ' 最後の文字＝"\"の処理
                End If
                ' Only a folder that already has files or subfolders triggers the delete prompt.
                If (IO.Directory.GetFiles(pathString).GetLength(0) > 0) Or
                   (IO.Directory.GetDirectories(pathString).GetLength(0) > 0) Then
                    If MsgBox("指定したフォルダ内のサブフォルダとファイルをすべて削除しますか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "徒然Diary.NX") = MsgBoxResult.Yes Then
                        ' Deletes the folder and everything in it permanently, showing the system
                        ' progress dialogs; with DoNothing a cancel there raises no exception. The
                        ' folder is then recreated empty. If the answer is No, existing content
                        ' stays in place.
                        My.Computer.FileSystem.DeleteDirectory(pathString, FileIO.UIOption.AllDialogs, FileIO.RecycleOption.DeletePermanently, FileIO.UICancelOption.DoNothing)
                        IO.Directory.CreateDirectory(pathString)
                    End If
                End If
                Cursor.Current = Cursors.WaitCursor
                '
                Dim errDate As String = ""
                Dim errCtr As Integer = 0
                Dim outMax As Integer = 0
                Dim outKtr As Integer = 0
                currentDate = firstDate
                ' 該当件数のカウント
                Do While currentDate <= lastDate
                    If DiaryDataCheck(currentDate) Then               ' データ確認
                        outMax += 1
                    End If
                    currentDate = CDate(currentDate).AddDays(1).ToString("yyyy/MM/dd")
                Loop
                '
                Try
                    outCtr = 0
                    outKtr = 0
                    currentDate = firstDate
                    Do While currentDate <= lastDate
                        If DiaryDataCheck(currentDate) Then               ' データ確認
                            outKtr += 1
                            Label6.Text = outKtr & "/" & outMax
                            ProgressBar1.Value = outKtr * 100 / outMax

                            Try
                                ' ５）-３　テキスト選択範囲のコピー：選択プログレッシブ
                                Call diaryReadSub()
                                '
                                Dim fname As String = pathString & "\" & currentDate.Replace("/", "").Replace("-", "")
                                If Radio3.Checked Then
                                    ' Each day's RtfBuffer2 is saved directly, without the date
                                    ' header or diaryJointSub.
                                    RtfBuffer2.SaveFile(fname & ".txt", RichTextBoxStreamType.PlainText)
                                ElseIf Radio4.Checked Then
                                    RtfBuffer2.SaveFile(fname & ".rtf", RichTextBoxStreamType.RichText)
                                End If
                            Catch ex As Exception
                                errCtr += 1
                                If errDate = "" Then errDate = currentDate
                            End Try
                            ' This count sits outside the inner Try, so it includes days that
                            ' failed and were counted in errCtr; days with empty content also
                            ' produce a file and are counted.
                            outCtr += 1
                        End If
                        currentDate = CDate(currentDate).AddDays(1).ToString("yyyy/MM/dd")
                        ' Runs on every date, even dates without data, so the UI stays responsive
                        ' across long ranges.
                        Application.DoEvents()
                    Loop
                    Cursor.Current = Cursors.Default
                    If errCtr > 0 Then
                        Label4.Text = errDate & "など、" & errCtr & "日分が読み込めませんでした"
                    End If
                    MsgBox(IIf(outCtr > 0, CStr(outCtr) & " 日分のデータを出力しました。", "該当するデータは存在しませんでした。"), MsgBoxStyle.Information, "徒然Diary.NX")
                Catch ex As Exception
                    Cursor.Current = Cursors.Default
                    MsgBox("エクスポートが異常終了しました。" & vbCrLf & vbCrLf & ex.Message & vbCrLf & ex.ToString, MsgBoxStyle.Critical, "徒然Diary.NX")
                Finally
                    Label6.Text = ""
                    ProgressBar1.Value = 0
                End Try

                ProgressBar1.Visible = False
            End If
            '
        End Using

    End Sub

    ' ------------------------------------------------------------------------------------------
    '
    '     ツールチップヘルプテキスト設定
    '
    ' ------------------------------------------------------------------------------------------
    Private Sub ToolTipTextSub()

        'ToolTipを表示するまでの時間
        ToolTip1.AutomaticDelay = 300
        '１個のファイルにオプション
        ToolTip1.SetToolTip(Me.Radio1, "1個のファイルにまとめて出力する")
        '日付ごとに別のファイルにオプション
        ToolTip1.SetToolTip(Me.Radio2, "日付ごとに別のファイルに出力する")
        'プレーンテキスト形式（txt）
        ToolTip1.SetToolTip(Me.Radio3, "文字属性の出力せず、プレーンテキストとして出力する")
        'リッチテキスト形式（rtf）
        ToolTip1.SetToolTip(Me.Radio4, "文字属性も含めたリッチテキストとして出力する")
        'エクスポート範囲
        ToolTip1.SetToolTip(Me.Frame1, "エクスポート対象の先頭年度と最終年度を指定する")
        'エクスポート対象グループ
        ToolTip1.SetToolTip(Me.GroupBox2, "エクスポート対象のページを指定する")
        '
    End Sub

    Private Sub ToolStrip1_MouseEnter_ToolTip(sender As Object, e As EventArgs) _
            Handles tsExit.MouseEnter, tsEditor.MouseEnter, tsStart.MouseEnter, tsHelp.MouseEnter

        ' Turns off the ToolStrip's own item tooltips so that only the balloon from ToolTip1
        ' appears.
        ToolStrip1.ShowItemToolTips = False      ' ツールチップの表示中止。他のツールチップを表示。

        ToolTip1.AutoPopDelay = 5000                   ' ToolTipを表示する時間を指定する
        '表示するメッセージをバルーンヘルプにする
        ToolTip1.IsBalloon = True
        ' メッセージの設定
        ToolTip1.SetToolTip(Me.ToolStrip1, sender.tooltiptext)
        '
    End Sub

    Private Sub ToolStrip1_MouseMove(sender As Object, e As MouseEventArgs) _
            Handles ToolStrip1.MouseMove
        ' When the pointer is not over a button, the ToolStrip's own tooltips come back and
        ' ToolTip1's text on the strip is cleared.
        If Not TypeOf ToolStrip1.GetItemAt(e.Location) Is ToolStripButton Then
            ToolStrip1.ShowItemToolTips = True        ' ToolStripのToolTipを使用。
            ToolTip1.SetToolTip(sender, "")
        End If
    End Sub

    Private Sub ToolTip1_Popup(sender As Object, e As PopupEventArgs) _
            Handles ToolTip1.Popup
        ' Every ToolTip1 popup, balloons included, is forced to a fixed 500×50 size.
        e.ToolTipSize = New System.Drawing.Size(500, 50)                      ' Popupウィンドウの大きさを調整
    End Sub

End Class
End Namespace
