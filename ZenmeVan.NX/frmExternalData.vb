' Provides a modal dialog that imports diary entries from a folder of .txt and .rtf files whose
' names are eight-digit dates. The folder picker sets sourceFolder, and the import button first
' checks every file name and extension in that folder. The merge runs only if no file fails and
' the user confirms. It loads each file into a RichTextBox, combines it with any existing entry
' for that date, applies the configured font and saves through LorraRia.DiaryReadWrite. Theme
' colors computed on load go into shared fields that the panel paint handlers read.
Namespace ZenmeVan.NX
Public Class frmExternalData
    ''' <summary>
    ''' Full path of the chosen folder; TextBox1 shows only a shortened form of it, so both passes
    ''' read the folder from here.
    ''' </summary>
    Dim sourceFolder As String
    Sub New()
        InitializeComponent()
        ' Showing the form from the constructor makes creating it open the dialog modally, and New
        ' does not return until the dialog closes.
        ShowDialog()

    End Sub

    Private Sub frmExternalData_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        ' Called before the colors are derived, ahead of everything else in Load.
        registrySub()

        ' Derives the shades from MainBgColor and stores them in shared fields, which the Paint
        ' handlers and the dark-mode pass below then use.
        Dim colorComp As New LorraRia.BaseColorComp(MainBgColor, "render")
        BaseColor = colorComp.BaseColorPro
        BaseMiddleColor = colorComp.BaseMiddleColorPro
        BaseMiddleColor2 = colorComp.BaseMiddleColor2Pro
        BaseLightColor = colorComp.BaseLightColorPro
        colorComp = Nothing
        ' The dark-mode flag comes from the registry, and a missing value is treated as "False".
        Dim psMode As Boolean = CBool(GetSetting("TALNOREL_Diary.NP", "StartUp", "DarkMode", "False"))
        Dim pc As New LorraRia.DarkMode()
        pc.ControlDarkMode(psMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)

        Me.BackColor = BaseLightColor 'セカンダリー

        Me.ActiveControl = inputBtn
        TextBox1.Text = ""

    End Sub

    Private Sub Panel1_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint

        ' Panel2 uses the same two colors in the opposite order, so the two panels shade in
        ' reverse directions.
        DrawGradationSub(Panel1, e.Graphics, BaseMiddleColor, BaseLightColor)

    End Sub

    Private Sub Panel2_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Panel2.Paint

        DrawGradationSub(Panel2, e.Graphics, BaseLightColor, BaseMiddleColor)

    End Sub

    Private Sub frmExternalData_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim oForm As Form
        ' Closes the help window opened by HelpBtn; leaving the loop right after Close stops
        ' enumerating OpenForms once it has changed.
        For Each oForm In Application.OpenForms
            If oForm.Name = "frmHelp" Then
                oForm.Close()
                Exit For
            End If
        Next

    End Sub

    Private Sub selBtn_Click(sender As System.Object, e As System.EventArgs) Handles selBtn.Click
        Using fbdlg As New FolderBrowserDialog()
            'はじめのルートフォルダ
            fbdlg.RootFolder = System.Environment.SpecialFolder.MyComputer
            '「新しいフォルダ」ボタンの表示状態
            fbdlg.ShowNewFolderButton = False
            '説明
            fbdlg.Description = "外部データが入っているフォルダを指定して下さい"
            'ダイアログを表示する
            If fbdlg.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                'OKボタンがクリックされたとき、選択されたフォルダを表示する
                sourceFolder = fbdlg.SelectedPath
                ' The box shows a compacted path that fits its width, while the tooltip carries
                ' the full path.
                TextBox1.Text = (New LorraRia.CompactPath(sourceFolder, TextBox1, Me).CompactPathStringPro)
                ToolTip1.SetToolTip(TextBox1, sourceFolder)
            End If
        End Using
    End Sub

    Private Sub inputBtn_Click(sender As System.Object, e As System.EventArgs) Handles inputBtn.Click

        doInputSub()

    End Sub

    Private Sub closeBtn_Click(sender As System.Object, e As System.EventArgs) Handles closeBtn.Click

        Me.Close()

    End Sub

    Private Sub doInputSub()

        '取り込み元のパスが調るかチェック
        If TextBox1.Text = "" Then
            ' TextBox1 is filled only by the folder picker, so empty text means sourceFolder has
            ' not been set.
            MsgBox("取り込み元のフォルダを指定して下さい", MsgBoxStyle.Exclamation, "徒然Diary.NX")
            Exit Sub
        End If
        Dim msg As String
        msg = "「OK」ボタンをクリックすると、データの正誤チェックを開始します。" & vbCrLf & vbCrLf
        msg += "まだ取り込み処理は行ないません。"
        MsgBox(msg, MsgBoxStyle.Information, "徒然Diary.NX")
        Dim dName As String
        Dim errSw As Integer = 0
        ' The first pass only checks names and changes nothing; errCode restarts at 0 for each
        ' file, and every failed check jumps to the shared report at err1.
        For Each fileName As String In System.IO.Directory.GetFiles(sourceFolder)
            '日記データのチェック
            Dim errCode As Integer = 0
            dName = System.IO.Path.GetFileNameWithoutExtension(fileName)
            ' The extension is lowercased first, so ".TXT" and ".Rtf" pass.
            If Array.IndexOf(New String() {".txt", ".rtf"}, System.IO.Path.GetExtension(fileName).ToLower) = -1 Then
                '拡張子不適切
                errCode = 1
                GoTo err1
            End If
            ' The name must be exactly eight characters of the form YYYYMMDD.
            If dName.Length <> 8 Then
                errCode = 2
                GoTo err1
            End If
            If Not IsNumeric(dName) Then
                errCode = 3
                GoTo err1
            End If
            ' Parts are compared as strings, which orders like numbers because all eight
            ' characters are digits; the year must be 1901 to 2100, so "1900" is rejected.
            If dName.Substring(0, 4) <= "1900" OrElse dName.Substring(0, 4) > "2100" Then
                errCode = 4
                GoTo err1
            End If
            ' Months "00" and "13" both fail.
            If dName.Substring(4, 2) <= "00" OrElse dName.Substring(4, 2) > "12" Then
                errCode = 5
                GoTo err1
            End If
            ' The day is checked only as the range 01 to 31, whatever the month.
            If dName.Substring(6, 2) <= "00" OrElse dName.Substring(6, 2) > "31" Then
                errCode = 6
                GoTo err1
            End If
err1:
            ' A file that passes every check reaches here with errCode 0 and reports nothing.
            If errCode > 0 Then
                Select Case errCode
                    Case 1
                        '拡張子不適切
                        msg = "不適切な拡張子が見つかりました。" & System.IO.Path.GetFileName(fileName)
                    Case Else
                        msg = "不適切なファイル名が見つかりました。" & System.IO.Path.GetFileName(fileName)
                End Select
                msg += vbCrLf & vbCrLf
                msg += "チェックを続けますか？" & vbCrLf
                msg += "中断する場合は「いいえ」ボタンをクリックして下さい。"
                ' Choosing No ends the check at once, with no import.
                If MsgBox(msg, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "徒然Diary.NX") = MsgBoxResult.No Then
                    Exit Sub
                End If
                ' Continuing past a bad file still blocks the import; the flag only records that
                ' at least one file failed.
                errSw = 1
            End If
        Next
        If errSw = 1 Then
            MsgBox("不適切なデータが見つかったため、取り込み処理を中止します。", MsgBoxStyle.Exclamation, "徒然Diary.NX")
        Else
            msg = "不適切なデータは見つかりませんでした。" & vbCrLf & vbCrLf
            msg += "取り込み処理を開始しますか？"
            If MsgBox(msg, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "徒然Diary.NX") = MsgBoxResult.Yes Then
                '取り込み実行開始
                Me.closeBtn.Enabled = False
                Me.inputBtn.Enabled = False
                dataMergeSub()
                ' inputBtn stays disabled, so the import cannot run twice in the same dialog.
                Me.closeBtn.Enabled = True

            End If
        End If

    End Sub

    Private Sub dataMergeSub()

        Dim wdRtf As New RichTextBox
        Dim maeRtf As New RichTextBox
        Dim msg As String
        ' The font name and size come from the registry, with the defaults used when no value is
        ' stored.
        Dim fName As String = GetSetting("TALNOREL_Diary.NP", "StartUp", "fontName1", "ＭＳ Ｐゴシック")
        Dim fSize As String = CInt(GetSetting("TALNOREL_Diary.NP", "StartUp", "fontSize1", "10"))

        '*** 本処理部分
        Dim cnt As Integer = 0
        ' The sentinels make the first name both the minimum and the maximum: any eight-digit name
        ' is below "99999999" and above "".
        Dim minDate As String = "99999999"
        Dim maxDate As String = ""
        For Each fileName As String In System.IO.Directory.GetFiles(sourceFolder)
            If Array.IndexOf(New String() {".txt", ".rtf"}, System.IO.Path.GetExtension(fileName).ToLower) >= 0 Then
                Try
                    '対象の年月のディレクトリが存在しているか
                    'なければ作成
                    Dim tFolder As String = TALNOREL_Path & System.IO.Path.GetFileName(fileName).Substring(0, 6)
                    ' Entries are grouped by month: a name YYYYMMDD goes into the folder
                    ' TALNOREL_Path & YYYYMM.
                    If Not System.IO.Directory.Exists(tFolder) Then
                        'TRZR_Pathフォルダが存在しない場合
                        System.IO.Directory.CreateDirectory(tFolder)
                    End If
                    'マージ処理
                    Dim dFileName As String = System.IO.Path.GetFileNameWithoutExtension(fileName)
                    ' The range is updated before loading and saving, so a file that fails later
                    ' still widens it without adding to cnt.
                    If minDate > dFileName Then
                        minDate = dFileName
                    End If
                    If maxDate < dFileName Then
                        maxDate = dFileName
                    End If
                    'マージ対象のデータをいったん取り出す
                    maeRtf.Clear()
                    Dim i As Integer
                    ' maeRtf was cleared just above, so a date with no existing entry starts empty
                    ' and keeps nothing from the previous file.
                    If DiaryDataCheck(dFileName) Then
                        Try
                            Dim diary As New LorraRia.DiaryReadWrite
                            diary.diaryLoad(maeRtf, rtfFile, datFile)
                            diary = Nothing
                        Catch ex As Exception
                            ' On a read failure the file is reported and skipped, so the existing
                            ' entry is not saved over.
                            maeRtf.Text = ".....読み込みできませんでした"
                            Throw
                        End Try

                    End If

                    '読込データの取り出し
                    If System.IO.Path.GetExtension(fileName).ToLower = ".rtf" Then
                        wdRtf.LoadFile(fileName, RichTextBoxStreamType.RichText)
                    Else
                        ' Any extension other than .rtf in this branch is .txt and loads as plain
                        ' text.
                        wdRtf.LoadFile(fileName, RichTextBoxStreamType.PlainText)
                    End If
                    '取り込み前のデータから前半アウトラインを切り出し
                    i = InStr(1, maeRtf.Text, "=====###%%%")
                    ' InStr is 1-based and returns 0 when the marker is absent. With RadioButton2,
                    ' the text before the marker is dropped, or everything if there is no marker;
                    ' otherwise the existing entry is kept whole.
                    If RadioButton2.Checked Then
                        If i = 0 Then
                            maeRtf.Clear()
                        Else
                            maeRtf.SelectionStart = 0
                            ' For a marker at position 11, the 10 characters before it are
                            ' deleted, leaving the marker and what follows.
                            maeRtf.SelectionLength = i - 1
                            maeRtf.SelectedRtf = ""
                        End If

                    End If
                    'マージ
                    maeRtf.SelectionStart = 0
                    maeRtf.SelectionLength = 0
                    ' Inserting at position 0 puts the imported text ahead of whatever remains of
                    ' the existing entry.
                    maeRtf.SelectedRtf = wdRtf.Rtf
                    ' The whole combined text is set to the configured font, so imported and
                    ' existing parts look alike.
                    maeRtf.SelectAll()
                    Using selFont As New Font(fName, CSng(fSize))
                        maeRtf.SelectionFont = selFont
                    End Using

                    'viewer画面のデータを保存する
                    Dim diary1 As New LorraRia.DiaryReadWrite
                    diary1.diarySave(maeRtf, cryptSw, rtfFile, datFile)
                    diary1 = Nothing
                    ' cnt counts only files whose save succeeded.
                    cnt += 1
                Catch ex As Exception
                    ' A failure is reported with the full exception, and the loop moves on to the
                    ' next file.
                    msg = "取り込むことができませんでした" & vbCrLf & vbCrLf & fileName & vbCrLf & vbCrLf & ex.ToString
                    MsgBox(msg, MsgBoxStyle.Critical, "徒然Diary.NX")
                End Try


            End If

        Next
        wdRtf.Dispose()
        maeRtf.Dispose()
        ' maxDate stays empty only when no file reached the range update, and then the date range
        ' is left out of the message.
        If maxDate <> "" Then
            Dim minYMD As String = minDate.Substring(0, 4) & "/" & minDate.Substring(4, 2) & "/" & minDate.Substring(6, 2)
            Dim maxYMD As String = maxDate.Substring(0, 4) & "/" & maxDate.Substring(4, 2) & "/" & maxDate.Substring(6, 2)
            msg = cnt & " 日分のデータを取り込みました。" & vbCrLf & vbCrLf
            msg += "取り込んだデータは" & minYMD & "～" & maxYMD & "の範囲内でした。"
        Else
            msg = cnt & " 日分のデータを取り込みました。"
        End If
        MsgBox(msg, MsgBoxStyle.Information, "徒然Diary.NX")

    End Sub

    Private Sub HelpBtn_MouseEnter(sender As System.Object, e As System.EventArgs) Handles HelpBtn.MouseEnter
        ' The picture box's ErrorImage and InitialImage hold the hover and normal pictures.
        HelpBtn.Image = HelpBtn.ErrorImage

    End Sub

    Private Sub HelpBtn_MouseLeave(sender As Object, e As System.EventArgs) Handles HelpBtn.MouseLeave
        HelpBtn.Image = HelpBtn.InitialImage

    End Sub

    Private Sub HelpBtn_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles HelpBtn.MouseClick
        Dim frmHelp As New TRZR_Help.NX.frmHelp
        frmHelp.cmdLinkAddress = "Input.htm#0220"
        ' The help form is owned by this dialog, and FormClosing closes it when the dialog closes.
        frmHelp.Show(Me)
    End Sub
End Class
End Namespace
