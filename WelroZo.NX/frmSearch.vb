' Searches the RTF files kept in folders named "sheet_" below MyPhraseFolderNP for space-separated
' terms, and lists each matching document in RichTextBox1 under a heading line, with the terms
' highlighted. The search is started from SearchBtn: doSearchSub normalises the query and disables
' the controls, TreeViewSub walks the folders, and SearchEngineSub matches, highlights and appends
' each document. Everything runs on the UI thread. Application.DoEvents keeps the stop button
' working, so the other controls stay disabled until the walk returns. The results can be printed
' through PrintDocument3, which Load creates and Closing disposes, or opened in an external
' program. Window geometry, print settings and the last 20 queries are kept with SaveSetting.
Imports LorraRia.DarkMode
Imports System.Windows.Forms.PaintEventArgs
Imports LorraRia.Gradation
Imports System.IO
Namespace WelroZo.NX

Public Class frmSearch
    ''' <summary>
    ''' Search terms from the normalised query, split on single spaces; SearchEngineSub reads them
    ''' for every file.
    ''' </summary>
    Dim dataTbl() As String
    ''' <summary>
    ''' Set by the stop button while a search is running; TreeViewSub tests it each time it enters a
    ''' folder.
    ''' </summary>
    Dim stopFlag As Boolean
    ''' <summary>
    ''' Count of matching documents in the current search; it accumulates across all sheet folders,
    ''' and 0 at the end selects the "not found" text.
    ''' </summary>
    Dim Kensu As Integer
    Private printString As String
    Private printFont As System.Drawing.Font
    Private printPosition As Integer
    Private pageCtr As Integer
    Private PaperName As String     '用紙名称
    Private SString As String       '検索文字列
    Private stringTbl() As String   '検索文字列テーブル
    Private WithEvents pr_TextRtf As New Process    'エディタ起動用

    Private TempFile As String
    Private DataFile As String     'Text/Rtfファイル変換用
    ''' <summary>
    ''' Creates the print document and wires its handlers here, so printing depends on Load having
    ''' run. It also restores the window size and position and fills ComboBox1 from the saved query
    ''' history.
    ''' </summary>
    Private Sub frmSearch_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim ps As Drawing.Printing.PaperSize
        DarkMode = GetSetting("TALNOREL_Diary.NP", "StartUp", "DarkMode", "False")
        Dim darkModeClass As New LorraRia.DarkMode
        darkModeClass.ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)
        If DarkMode Then
            SearchBtn.FlatAppearance.BorderSize = 1
            SearchBtn.FlatAppearance.BorderColor = BaseMiddleColor2
        End If

        Call RegistryGetSub()
        RichTextBox1.Clear()
        RichTextBox1.ReadOnly = True
        ' Selecting all of the empty box before setting the indent makes the 3-pixel indent apply
        ' to text inserted later; the selection is then collapsed.
        RichTextBox1.SelectAll()
        RichTextBox1.SelectionIndent = 3
        RichTextBox1.SelectionLength = 0
        tsStatusLabel1.Text = ""
        tsStatusLabel2.Text = ""
        tbSearchStop.Enabled = False  '中止ボタン使用不能
        ' PictureBox2 and PictureBox4 share one spot; doSearchSub shows PictureBox4 only while a
        ' search runs and hides PictureBox2 meanwhile.
        PictureBox2.Location = PictureBox4.Location
        PictureBox4.Visible = False
        BackColor = BaseLightColor
        '印刷関連
        PageSetupDialog1 = New PageSetupDialog
        PrintDocument3 = New System.Drawing.Printing.PrintDocument
        AddHandler PrintDocument3.BeginPrint, AddressOf PrintDocument3_BeginPrint
        AddHandler PrintDocument3.PrintPage, AddressOf PrintDocument3_PrintPage
        AddHandler PrintDocument3.EndPrint, AddressOf PrintDocument3_EndPrint

        ''Printerの取得
        PaperName = GetSetting("WelroZo.NP", "Print", "PaperName", CStr(PrintDocument3.DefaultPageSettings.PaperSize.PaperName))
        ' Picks the installed paper size whose name matches the saved one; with no match the
        ' printer's default size stays.
        For Each ps In PrintDocument3.PrinterSettings.PaperSizes
            With ps
                If .PaperName = PaperName Then
                    PrintDocument3.DefaultPageSettings.PaperSize = ps
                    Exit For
                End If
            End With
        Next
        ' The stored text "True" or "False" is converted implicitly to Boolean. The margin
        ' settings that follow are read the same way, in hundredths of an inch, defaulting to 0.
        PrintDocument3.DefaultPageSettings.Landscape = GetSetting("WelroZo.NP", "Print", "LandScp", CStr(False))

        ''余白設定の取得
        PrintDocument3.DefaultPageSettings.Margins.Top = GetSetting("WelroZo.NP", "Print", "marginTop", "0")
        PrintDocument3.DefaultPageSettings.Margins.Bottom = GetSetting("WelroZo.NP", "Print", "marginBottom", "0")
        PrintDocument3.DefaultPageSettings.Margins.Left = GetSetting("WelroZo.NP", "Print", "marginLeft", "0")
        PrintDocument3.DefaultPageSettings.Margins.Right = GetSetting("WelroZo.NP", "Print", "marginRight", "0")

        ''検索文字列の読込
        SString = GetSetting("WelroZo.NP", "Search", "SearchString", "")
        ' The history is stored as one string joined with tabs; stringTbl keeps the split array so
        ' searchStringRegWriteSub can reorder it.
        ComboBox1.Items.Clear()
        If SString <> "" Then
            stringTbl = Split(SString, vbTab)
            ComboBox1.Items.AddRange(stringTbl)
        End If
        ComboBox1.Text = ""
    End Sub
    Private Sub StatusStrip1_Paint(sender As Object, e As PaintEventArgs) Handles StatusStrip1.Paint
        Dim GradationClass As New LorraRia.Gradation
        GradationClass.ControlGradation(StatusStrip1, e.Graphics, BaseMiddleColor, BaseLightColor, SystemColors.Control, 3)
    End Sub
    ''' <summary>
    ''' Writes back the page settings that Load read, then disposes the dialog and print document
    ''' created there.
    ''' </summary>
    Private Sub frmSearch_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Call SaveSetting("WelroZo.NP", "Print", "marginTop", CStr(PrintDocument3.DefaultPageSettings.Margins.Top))
        Call SaveSetting("WelroZo.NP", "Print", "marginBottom", CStr(PrintDocument3.DefaultPageSettings.Margins.Bottom))
        Call SaveSetting("WelroZo.NP", "Print", "marginLeft", CStr(PrintDocument3.DefaultPageSettings.Margins.Left))
        Call SaveSetting("WelroZo.NP", "Print", "marginRight", CStr(PrintDocument3.DefaultPageSettings.Margins.Right))
        Call SaveSetting("WelroZo.NP", "Print", "LandScp", CStr(PrintDocument3.DefaultPageSettings.Landscape))
        Call SaveSetting("WelroZo.NP", "Print", "PaperName", PrintDocument3.DefaultPageSettings.PaperSize.PaperName)
        PageSetupDialog1.Dispose()
        PrintDocument3.Dispose()
        Call SaveSetting("WelroZo.NP", "Search", "WindowState", CStr(WindowState))
        Call SaveSetting("WelroZo.NP", "Search", "Width", CStr(Width))
        Call SaveSetting("WelroZo.NP", "Search", "Height", CStr(Height))
        Call SaveSetting("WelroZo.NP", "Search", "Top", CStr(Top))
        Call SaveSetting("WelroZo.NP", "Search", "Left", CStr(Left))
        RichTextBox1.Clear()
    End Sub
    ''' <summary>
    ''' Each value falls back to the form's current value when nothing is stored; WindowState
    ''' defaults to 0 (Normal).
    ''' </summary>
    Private Sub RegistryGetSub()
        WindowState = CInt(GetSetting("WelroZo.NP", "Search", "WindowState", "0"))
        Width = CInt(GetSetting("WelroZo.NP", "Search", "Width", CStr(Width)))
        Height = CInt(GetSetting("WelroZo.NP", "Search", "Height", CStr(Height)))
        Top = CInt(GetSetting("WelroZo.NP", "Search", "Top", CStr(Top)))
        Left = CInt(GetSetting("WelroZo.NP", "Search", "Left", CStr(Left)))
    End Sub
    Private Sub ToolStrip1_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles tbPageSet.MouseEnter, tbPreview.MouseEnter, tbEditor.MouseEnter, tbExit.MouseEnter, tbSearchStop.MouseEnter
        Cursor = Cursors.Hand
    End Sub
    Private Sub ToolStrip1_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles tbEditor.MouseLeave, tbPageSet.MouseLeave, tbPreview.MouseLeave, tbExit.MouseLeave, tbSearchStop.MouseLeave
        Cursor = Cursors.Default
    End Sub
    Private Sub ToolStrip1_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked
        Select Case e.ClickedItem.Name
            Case "tbExit"
                Close()
            Case "tbSearchStop"
                stopFlag = True
            Case "tbPreview"
                ' Checked stays on only while the call runs, marking which button is in use.
                tbPreview.Checked = True
                doPreviewSub("Search")
                tbPreview.Checked = False
            Case "tbPageSet"
                tbPageSet.Checked = True
                doPageSetSub("Search")
                tbPageSet.Checked = False
            Case "tbEditor"
                Call doEditorSub()
        End Select
    End Sub
    Private Sub SearchBtn_Click(sender As Object, e As EventArgs) Handles SearchBtn.Click
        '引数の項目が空の時
        If ComboBox1.Text.Trim = "" Then
            MsgBox("検索文字列を指定して下さい", vbCritical)
            Exit Sub
        End If
        Call doSearchSub()
    End Sub

    Private Sub frmSearch_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                Close()
        End Select
    End Sub

    ''' <summary>
    ''' Disables every control that could start another search or close the form, because DoEvents
    ''' inside the walk would otherwise let those clicks run mid-search.
    ''' </summary>
    Private Sub doSearchSub()
        Dim I As Integer

        stopFlag = False
        Kensu = 0
        tsStatusLabel1.Text = ""
        tsStatusLabel2.Text = ""
        ' Full-width spaces become ASCII spaces so either kind separates terms.
        ComboBox1.Text = Replace(Trim(ComboBox1.Text), "　", " ")
        ' Longer runs are replaced first. For example, "a" followed by 3 spaces and "b" becomes "a
        ' b" at I = 3; a run of 51 spaces becomes 2 at I = 50 and then 1 at I = 2.
        For I = 50 To 2 Step -1
            ComboBox1.Text = Replace(ComboBox1.Text, Space(I), " ")
        Next
        PictureBox2.Visible = False
        RichTextBox1.Cursor = Cursors.WaitCursor
        ComboBox1.Enabled = False
        RadioButton1.Enabled = False
        RadioButton2.Enabled = False
        SearchBtn.Enabled = False
        tbSearchStop.Enabled = True    '中止ボタン使用可能
        tbExit.Enabled = False         '終了ボタン使用不能
        tbPreview.Enabled = False       '印刷ﾌﾟﾚﾋﾞｭｰﾎﾞﾀﾝ使用不能
        tbPageSet.Enabled = False       'ページ設定ボタン使用不能
        tbEditor.Enabled = False        'エディタボタン使用不能
        Me.ControlBox = False         'コントロールボタン使用不能
        ' Splitting on " " only works because runs of spaces were collapsed to one above; each
        ' piece is one term.
        dataTbl = Split(ComboBox1.Text, " ")
        PictureBox4.Visible = True
        Me.Cursor = Cursors.WaitCursor

        RichTextBox1.Clear()
        ' Appends results straight into RichTextBox1, which was cleared just before.
        Call TreeViewSub(MyPhraseFolderNP)
        RichTextBox1.SelectionStart = 0
        RichTextBox1.ScrollToCaret()
        RichTextBox1.Visible = True
        RichTextBox1.Cursor = Cursors.Default

        PictureBox4.Visible = False
        Me.Cursor = Cursors.Default
        stopFlag = False
        ComboBox1.Enabled = True
        RadioButton1.Enabled = True
        RadioButton2.Enabled = True
        SearchBtn.Enabled = True
        tbSearchStop.Enabled = False   '中止ボタン使用不能
        tbExit.Enabled = True          '終了ボタン使用可能
        tbPreview.Enabled = True        '印刷ﾌﾟﾚﾋﾞｭｰﾎﾞﾀﾝ使用可能
        tbPageSet.Enabled = True        'ページ設定ボタン使用可能
        tbEditor.Enabled = True        'エディタボタン使用可能
        PictureBox2.Visible = True
        Me.ControlBox = True          'コントロールボタン使用可能
        ' With no hits the results box is replaced by a message, so preview and the editor button
        ' then work on that message.
        If Kensu = 0 Then
            tsStatusLabel1.Text = ""
            tsStatusLabel2.Text = ""
            RichTextBox1.Clear()
            RichTextBox1.Text = vbCrLf & vbCrLf & "．．．該当する文字列は存在しませんでした。"
        End If
        ComboBox1.Focus()
        ' Moves the query to the front of the saved history. The list is then reloaded from the
        ' setting so the drop-down matches the new order, and the typed text is restored
        ' afterwards.
        Call searchStringRegWriteSub()
        ''検索文字列の再読込
        Dim w1 As String = ComboBox1.Text
        SString = GetSetting("WelroZo.NP", "Search", "SearchString", "")
        ComboBox1.Items.Clear()
        If SString <> "" Then
            stringTbl = Split(SString, vbTab)
            ComboBox1.Items.AddRange(stringTbl)
        End If
        ComboBox1.Text = w1
    End Sub
    ''' <summary>
    ''' Walks the folder tree depth first in case-insensitive name order. A folder whose name begins
    ''' with "sheet_" is searched and not descended into; any other folder is recursed into.
    ''' </summary>
    Private Sub TreeViewSub(ByRef fPath As String)
        Dim tarray() As String
        Dim kmfName As String
        ' The flag is tested only on entry, so stopping prevents further descent. Sheet folders in
        ' a list already being looped over are still searched.
        If stopFlag = True Then Exit Sub
        tarray = IO.Directory.GetDirectories(fPath).OrderBy(Function(p) p, StringComparer.OrdinalIgnoreCase).ToArray()
        For Each kmfName In tarray
            If Strings.Left(IO.Path.GetFileName(kmfName), 6) = "sheet_" Then
                Call SearchEngineSub(kmfName)
            Else
                Call TreeViewSub(kmfName)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Loads each numbered .rtf file of one sheet folder into a scratch RichTextBox and checks it
    ''' against dataTbl. A match is appended to RichTextBox1 as a heading line, the document's RTF
    ''' with terms highlighted, and a blank line.
    ''' </summary>
    Private Sub SearchEngineSub(ByVal f1 As String)
        Dim compareInfo As System.Globalization.CompareInfo = System.Globalization.CultureInfo.CurrentCulture.CompareInfo
        Dim RichTextBox2 As New System.Windows.Forms.RichTextBox
        Dim I As Integer
        Dim J As Integer
        Dim K As Integer
        Dim punFiles() As String
        Dim iFiles As String
        tsStatusLabel1.Text = Path.GetFileName(f1) & "を検索中です"
        punFiles = IO.Directory.GetFiles(f1).OrderBy(Function(p) p, StringComparer.OrdinalIgnoreCase).ToArray()
        For Each iFiles In punFiles
            ' Only files whose base name is numeric and whose extension is exactly ".rtf" (a
            ' case-sensitive compare) are read; the base name later becomes the number in the
            ' heading.
            If IsNumeric(Path.GetFileNameWithoutExtension(iFiles)) And Path.GetExtension(iFiles) = ".rtf" Then
                Call DataGetSub(iFiles, RichTextBox2)
                If RichTextBox2.Text <> "" Then
                    ' J counts matching terms. With RadioButton1 checked, any missing term resets
                    ' J to 0, so every term must be present. Otherwise one term is enough. For
                    ' example, with terms "apple pear" and text holding only "apple", that gives J
                    ' = 0 or J = 1 respectively.
                    J = 0
                    For I = 0 To UBound(dataTbl)
                        K = compareInfo.IndexOf(RichTextBox2.Text, dataTbl(I), System.Globalization.CompareOptions.IgnoreCase Or System.Globalization.CompareOptions.IgnoreKanaType Or System.Globalization.CompareOptions.IgnoreWidth)
                        ' Matching uses the current culture and ignores case, kana type and width,
                        ' so half- and full-width forms of a term match each other.
                        If RadioButton1.Checked = True And K = -1 Then
                            J = 0
                            Exit For
                        ElseIf K <> -1 Then
                            J = J + 1
                        End If
                    Next
                    If J > 0 Then
                        Dim L As Integer
                        For I = 0 To UBound(dataTbl)
                            L = 0
                            ' Finds every occurrence of each term, restarting one character after
                            ' the previous hit, so overlapping occurrences are also coloured.
                            Do
                                K = compareInfo.IndexOf(RichTextBox2.Text, dataTbl(I), L, System.Globalization.CompareOptions.IgnoreCase Or System.Globalization.CompareOptions.IgnoreKanaType Or System.Globalization.CompareOptions.IgnoreWidth)
                                If K <> -1 Then
                                    RichTextBox2.SelectionStart = K     '該当箇所をセット
                                    RichTextBox2.SelectionLength = Len(dataTbl(I))
                                    RichTextBox2.SelectionColor = Color.Red
                                    RichTextBox2.SelectionBackColor = Color.LightPink
                                    L = K + 1
                                End If
                            Loop Until K = -1 Or L >= RichTextBox2.Text.Length
                        Next
                        '■番号_シート名  ・・・見出し行の編集
                        Dim kmfName As String = Path.GetDirectoryName(Mid(iFiles, Len(MyPhraseFolderNP) + 2))       '\AAA\sheet_111\1.rtf ⇒ \AAA\sheet_111

                        ' kmfName is the sheet folder path relative to MyPhraseFolderNP. Mid
                        ' starts at Len + 2 to skip both the root and its separator, and its
                        ' parent becomes the "/"-separated part of the heading.
                        Dim folderNamePick As String = Path.GetDirectoryName(kmfName)
                        Dim fNo As String = folderNamePick.Replace("\", "/")           '\AAA    ⇒   /AAA
                        Dim fName As String = Mid(Path.GetFileName(kmfName), 7)        'sheet_111 ⇒111
                        Dim No As Integer = Path.GetFileNameWithoutExtension(iFiles)              '1.rtf    ⇒1
                        '
                        '新たな空白行を作ってから、最後に１行見出し行を挿入
                        '
                        RichTextBox1.SelectionStart = RichTextBox1.Text.Length      'テキストの長さを調べる
                        ' Each append first moves the caret to the end with an empty selection, so
                        ' SelectedText and SelectedRtf insert after the existing results and
                        ' replace nothing.
                        RichTextBox1.SelectionLength = 0
                        RichTextBox1.SelectedText = "■" & fNo & "/" & fName & "#" & No & vbCrLf

                        RichTextBox1.SelectionStart = RichTextBox1.Text.Length      'テキストの長さを調べる
                        RichTextBox1.SelectionLength = 0
                        ' Inserting the scratch box's RTF keeps the red-on-pink highlighting and
                        ' the document's own formatting.
                        RichTextBox1.SelectedRtf = RichTextBox2.Rtf

                        RichTextBox1.SelectionStart = RichTextBox1.Text.Length      'テキストの長さを調べる
                        RichTextBox1.SelectionLength = 0
                        RichTextBox1.SelectedText = vbCrLf
                        Kensu = Kensu + 1
                    End If
                End If
            End If
            ' Lets the UI repaint and process the stop button between files; this is why the
            ' controls are disabled during a search.
            Application.DoEvents()
        Next
        Dim thisDarkMode As New LorraRia.DarkMode
        ' Runs once per sheet folder over everything appended so far, adjusting RichTextBox1 for
        ' the current dark mode setting.
        thisDarkMode.DarkMode_RichTextBox_Sub_1(DarkMode, RichTextBox1)
        RichTextBox1.SelectionStart = RichTextBox1.Text.Length
        RichTextBox1.ScrollToCaret()
        ' Because Kensu is cumulative, this shows the running total after each sheet folder.
        tsStatusLabel1.Text = Kensu & "件がヒットしました"
        tsStatusLabel2.Text = ""
        RichTextBox2.Dispose()
    End Sub


    ''' <summary>
    ''' Keeps an exact, case-sensitive most-recent-first list of up to 20 queries. It relies on
    ''' SString and stringTbl still holding the history loaded before the search.
    ''' </summary>
    Private Sub searchStringRegWriteSub()
        '過去に同じ文字列があればTRUE
        Dim iFlag As Boolean = False

        If SString <> "" Then
            For I = 0 To UBound(stringTbl)
                If ComboBox1.Text = stringTbl(I) Then
                    ' A repeated query moves to the front. For example, with ["a","b","c"] and
                    ' "c", I = 2 shifts "b" to index 2 and "a" to index 1, giving ["c","a","b"].
                    If I > 0 Then
                        For J = I - 1 To 0 Step -1
                            stringTbl(J + 1) = stringTbl(J)
                        Next
                        stringTbl(0) = ComboBox1.Text
                    End If
                    iFlag = True
                    Exit For
                End If
            Next
        End If
        ' A new query grows the array by one, shifts every entry down and goes in at index 0.
        If iFlag = False Then   '新規文字列の場合
            If SString <> "" Then   'データがある時
                Dim wU As Integer = stringTbl.GetUpperBound(0)  '上限数のセット
                ReDim Preserve stringTbl(wU + 1)      '最後尾に１つ追加
                For I = wU To 0 Step -1
                    stringTbl(I + 1) = stringTbl(I)
                Next
                stringTbl(0) = ComboBox1.Text
            Else              'データがない時
                ReDim stringTbl(0)
                stringTbl(0) = ComboBox1.Text
            End If
            ' Indexes above 19 are dropped, so the list keeps at most 20 queries and the oldest
            ' falls off.
            If stringTbl.GetUpperBound(0) > 19 Then
                ReDim Preserve stringTbl(19)      '20個目以降は削除
            End If
        End If
        '登録
        SaveSetting("WelroZo.NP", "Search", "SearchString", String.Join(vbTab, stringTbl))
    End Sub

    ''' <summary>
    ''' Saves the results to a temporary copy and opens it with the program associated with its
    ''' extension. EditorType 0 writes plain text; any other value writes RTF.
    ''' </summary>
    Private Sub doEditorSub()
        Select Case EditorType
            Case 0           'メモ帳
                ' GetTempFileName creates an empty file. ChangeExtension only names a second path,
                ' so both paths are deleted once the program exits.
                TempFile = System.IO.Path.GetTempFileName   '一時ファイル
                DataFile = System.IO.Path.ChangeExtension(TempFile, ".txt")        '拡張子を.txtに後でする
                RichTextBox1.SaveFile(DataFile, System.Windows.Forms.RichTextBoxStreamType.PlainText)
            Case Else        'Wordpad
                TempFile = System.IO.Path.GetTempFileName   '一時ファイル
                DataFile = System.IO.Path.ChangeExtension(TempFile, ".rtf")        '拡張子を.rtfに後でする
                Dim RichTextBox2 As New RichTextBox
                ' A separate box is used so that the colour changes below do not touch the
                ' displayed results.
                RichTextBox2.Rtf = RichTextBox1.Rtf

                Dim darkModeClass As New LorraRia.DarkMode
                darkModeClass.DarkMode_RichTextBox_Sub_2(DarkMode, RichTextBox2)
                RichTextBox2.SelectAll()
                ' Clears the background colour across the whole copy before it is saved.
                RichTextBox2.SelectionBackColor = Color.Transparent
                RichTextBox2.SelectionLength = 0
                RichTextBox2.SaveFile(DataFile, System.Windows.Forms.RichTextBoxStreamType.RichText)

                RichTextBox2.Dispose()
        End Select
        'プロセス起動
        pr_TextRtf = System.Diagnostics.Process.Start(DataFile)
        ' Nothing when a running instance of that program takes the file; the copy then stays.
        If pr_TextRtf Is Nothing Then Exit Sub

        ' SynchronizingObject makes Exited run on the form's thread, where it may use the form and
        ' its fields.
        pr_TextRtf.EnableRaisingEvents = True         '終了した際にExitedイベントが発生するようにする
        pr_TextRtf.SynchronizingObject = Me           'フォームに制御
        ' Local copies fix which files this handler deletes, even if a later call reassigns
        ' TempFile and DataFile.
        Dim startedTemp As String = TempFile
        Dim startedData As String = DataFile
        AddHandler pr_TextRtf.Exited, Sub(s As Object, ev As EventArgs)
                                          DirectCast(s, Process).Close()
                                          IO.File.Delete(startedTemp)
                                          IO.File.Delete(startedData)
                                      End Sub
    End Sub

    Private Sub pr_TextRtf_Exited(ByVal sender As Object, ByVal e As EventArgs) Handles pr_TextRtf.Exited
        pr_TextRtf.Close()
        IO.File.Delete(TempFile)
        IO.File.Delete(DataFile)
    End Sub

    ''' <summary>
    ''' Each print job starts from character 0 and page 1 and works on a fresh copy of the results,
    ''' adjusted for printing in dark mode.
    ''' </summary>
    Private Sub PrintDocument3_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)
        printPosition = 0
        pageCtr = 0
        RichTextBoxCls2 = New Users.RichTextBoxCls2
        RichTextBoxCls2.SelectionStart = 0
        RichTextBoxCls2.SelectionLength = 0
        RichTextBoxCls2.SelectedRtf = RichTextBox1.Rtf

        Dim darkModeClass As New LorraRia.DarkMode
        darkModeClass.DarkMode_RichTextBox_Sub_2(DarkMode, RichTextBoxCls2)
    End Sub

    ''' <summary>
    ''' Prints from printPosition onward. Print returns the index of the first character that did
    ''' not fit, which becomes the start of the next page.
    ''' </summary>
    Private Sub PrintDocument3_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        pageCtr = pageCtr + 1
        RichTextBoxCls2.FromCharPos = printPosition
        RichTextBoxCls2.ToCharPos = RichTextBoxCls2.TextLength
        RichTextBoxCls2.Header = "検索結果"
        RichTextBoxCls2.Footer = "徒然MyPhrase.NX"
        RichTextBoxCls2.PageYesNo = True
        RichTextBoxCls2.PageNumber = pageCtr
        RichTextBoxCls2.BorberType = 3
        RichTextBoxCls2.TodayYesNo = False
        printPosition = RichTextBoxCls2.Print(e)
        ' For example, with 5000 characters and a first page ending at 2100, a second page is
        ' requested and begins at 2100.
        e.HasMorePages = IIf(printPosition < CInt(RichTextBoxCls2.TextLength), True, False)
    End Sub


    ''' <summary>
    ''' Frees the copy made in BeginPrint; the next job creates a new one.
    ''' </summary>
    Private Sub PrintDocument3_EndPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)
        RichTextBoxCls2.Dispose()
    End Sub

    ''' <summary>
    ''' Turns off the strip's own item tooltips and shows the hovered button's ToolTipText as a
    ''' balloon on the strip; the text is read late-bound from sender.
    ''' </summary>
    Private Sub ToolStrip1_MouseEnter_ToolTip(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbPreview.MouseEnter, tbPageSet.MouseEnter, tbExit.MouseEnter, tbEditor.MouseEnter, tbSearchStop.MouseEnter
        ToolStrip1.ShowItemToolTips = False         'クリックしたら消す為
        ToolTip1.AutoPopDelay = 5000
        ToolTip1.IsBalloon = True
        ToolTip1.SetToolTip(ToolStrip1, sender.tooltiptext)

    End Sub

    ''' <summary>
    ''' Moving over the strip off its buttons turns item tooltips back on and clears the balloon text.
    ''' </summary>
    Private Sub ToolStrip1_MouseMove(sender As Object, e As MouseEventArgs) Handles ToolStrip1.MouseMove
        ' Only when the pointer is off every button are the item tooltips restored and the balloon
        ' cleared.
        If Not TypeOf ToolStrip1.GetItemAt(e.Location) Is ToolStripButton Then
            ToolStrip1.ShowItemToolTips = True
            ToolTip1.SetToolTip(ToolStrip1, "")
        End If
    End Sub

    Private Sub ToolTip1_Popup(sender As Object, e As PopupEventArgs) Handles ToolTip1.Popup
        ' Every balloon is given a fixed 500 by 50 pixel size, whatever its text length.
        e.ToolTipSize = New Size(500, 50)
    End Sub
End Class
End Namespace
