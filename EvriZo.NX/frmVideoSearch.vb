' Searches video entries kept in date-named subfolders of VideoInfoFolderPath and lists each hit
' as a panel with thumbnail, date, path and highlighted title and comment text. SearchBtn_Click
' splits the query into terms, walks the folders that pass the date filter and hands each one to
' SearchEngineSub. For each matching entry, SearchEngineSub grows the parallel control arrays
' through controlArrayDefineSub, then places the panel with ImageSizeSetSub, ImagePositionSetSub
' and LayoutSetSub. Index 0 of every array is the designer-made control set, and later indices are
' copies of it. LoadSw stays False until Shown, so values restored during Load do not trigger the
' change handlers. Window bounds, date range and search history persist through GetSetting and
' SaveSetting.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Globalization
Namespace EvriZo.NX

Public Class frmVideoSearch
    ''' <summary>
    ''' Stays False through construction and Load and turns True in Shown; Resize, CheckBox1 and
    ''' both date pickers ignore their events until then.
    ''' </summary>
    Dim LoadSw As Boolean = False
    Dim SaveFlag As Boolean = False
    ''' <summary>
    ''' Parallel control arrays indexed by hit number; element 0 holds the designer controls, the
    ''' rest are created per hit and disposed at the start of the next search. They stay Nothing
    ''' until the first hit.
    ''' </summary>
    Dim Panel2() As Panel
    Dim PictureBox1() As PictureBox
    Dim RichTextBox1() As RichTextBox
    Dim Label1() As Label
    Dim Label3() As Label
    ''' <summary>
    ''' Geometry of the designer PictureBox1_000 captured in the constructor; every thumbnail is
    ''' fitted into and centered within this box.
    ''' </summary>
    Dim PicBox1Width As Integer
    Dim PicBox1Height As Integer
    Dim PicBox1Left As Integer
    Dim PicBox1Top As Integer
    ''' <summary>
    ''' Search terms taken from ComboBox1, split on spaces in SearchBtn_Click and read by
    ''' SearchEngineSub for both matching and highlighting.
    ''' </summary>
    Dim dataTbl() As String
    ''' <summary>
    ''' Search history kept oldest to newest, since autoCompleteSourceAddSub moves each used query
    ''' to the end.
    ''' </summary>
    Dim autoCompleteList As New AutoCompleteStringCollection  '（コンストラクタ）

    ''' <summary>
    ''' Builds the form, records the template thumbnail geometry and then shows itself modally, so
    ''' creating the form also runs it and the constructor returns only after the dialog closes.
    ''' </summary>
    Public Sub New()

        ' この呼び出しは Windows フォーム デザイナに必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        '
        '　コントロールの初期設定
        CommonRegistryGetSub()
        VideoInfoFolderPath = TRZR_Path + "VideoInfoFolder\"

        CommonInitializeSub(Me)

        ' Captured before any search, because PictureBox1_000 is reused as hit 0 and resized by
        ' ImageSizeSetSub.
        PicBox1Width = PictureBox1_000.Width
        PicBox1Height = PictureBox1_000.Height
        PicBox1Left = PictureBox1_000.Left
        PicBox1Top = PictureBox1_000.Top

        ' The template panel stays hidden until SearchEngineSub finds the first hit.
        Panel2_0.Visible = False
        RichTextBox1_0.BorderStyle = BorderStyle.None
        RichTextBox1_0.ShortcutsEnabled = False

        PictureBox1_000.SizeMode = PictureBoxSizeMode.StretchImage
        PictureBox1_000.BorderStyle = BorderStyle.None   '動画中の枠

        ShowDialog()

    End Sub

    ''' <summary>
    ''' Applies the palette, resets status and query, loads history and restores saved settings;
    ''' LoadSw is still False here, so CheckBox1 and date picker changes made by the restore are
    ''' ignored by their handlers.
    ''' </summary>
    Private Sub frmVideoSearch_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'ダークモード？
        DarkMode = GetSetting("TALNOREL_Diary.NP", "StartUp", "DarkMode", "False")

        Dim dk As New LorraRia.DarkMode
        dk.ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)

        If DarkMode = True Then
            GroupBox1.BackColor = BaseMiddleColor2
            GroupBox2.BackColor = BaseMiddleColor2
        End If
        Panel1.BackColor = BaseMiddleColor2

        ComboBox1.MaxDropDownItems = 10
        ComboBox1.Text = ""
        RadioButton1.Checked = True
        VideoKensu = 0
        TsLabel1.Text = ""

        autoCompleteReadySub()
        ' autoCompleteReadySub may bind the history as DataSource, which puts an item into the
        ' text box, so the text is cleared again.
        ComboBox1.Text = ""

        WindowSizeRestoreSaveSub("restore")

        ' The date range applies only when CheckBox1 is unchecked; checked means every folder is
        ' searched, see SearchBtn_Click.
        DateTimePicker1.Enabled = IIf(CheckBox1.Checked = True, False, True)
        DateTimePicker2.Enabled = DateTimePicker1.Enabled

    End Sub

    Private Sub frmVideoSearch_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        ComboBox1.Select()
        ' Set here, after Load has finished, so handlers react only to changes made once the form
        ' is on screen.
        LoadSw = True  'ロードフラグON（Loadは抜けたよ、と言うフラグ）
    End Sub


    ''' <summary>
    ''' Recomputes each result panel's width from Panel3 and re-places it in index order, since
    ''' LayoutSetSub positions each panel relative to earlier ones.
    ''' </summary>
    Private Sub frmVideoSearch_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        If LoadSw = False Then Exit Sub   'ロード中なら何もしない

        ' Before the first hit Panel2 is Nothing, so GetUpperBound throws and the empty Catch
        ' leaves the layout as it is.
        Try
            For ii = 0 To Panel2.GetUpperBound(0)
                ' Example: Panel3 width 820 gives panels 400 wide, two per row.
                Panel2(ii).Width = (Panel3.Width - 20) / 2   'VscrollBarの幅を考慮
                LayoutSetSub(ii)
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Paints StatusStrip1 with a LorraRia gradient built from the palette colours.
    ''' </summary>
    Private Sub StatusStrip1_Paint(sender As Object, e As PaintEventArgs) Handles StatusStrip1.Paint
        Dim grdx As New LorraRia.Gradation
        grdx.ControlGradation(StatusStrip1, e.Graphics, BaseMiddleColor, BaseLightColor, SystemColors.Control, 3)

    End Sub

    ''' <summary>
    ''' Repaints the whole form after Panel3 scrolls.
    ''' </summary>
    Private Sub Panel3_Scroll(sender As Object, e As ScrollEventArgs) Handles Panel3.Scroll
        Invalidate()   'ScrollBarを再描画

    End Sub

    ''' <summary>
    ''' Saves window and filter settings, then closes a help window opened by tsHelp; the loop exits
    ''' right after closing it, so OpenForms is not enumerated further once it has changed.
    ''' </summary>
    Private Sub frmVideoSearch_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
        WindowSizeRestoreSaveSub("save")

        For Each frm As Form In Application.OpenForms
            If frm.Name = "frmHelp" Then
                frm.Close()
                Exit Sub
            End If
        Next

    End Sub

    ' ↓---------------------------------------------------------------------------------------------↓
    ' ↓                                    以下 メニューバー                                        ↓
    ' ↓---------------------------------------------------------------------------------------------↓
    Private Sub tsClose_MouseEnter(sender As Object, e As EventArgs) Handles tsClose.MouseEnter, tsHelp.MouseEnter
        ToolStrip1.Cursor = Cursors.Hand

    End Sub

    Private Sub tsClose_MouseLeave(sender As Object, e As EventArgs) Handles tsClose.MouseLeave, tsHelp.MouseLeave
        ToolStrip1.Cursor = Cursors.Default

    End Sub
    ''' <summary>
    ''' tsHelp opens the help page at a fixed anchor as a modeless window owned by this form, which
    ''' frmVideoSearch_Closing closes.
    ''' </summary>
    Private Sub ToolStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked

        Select Case e.ClickedItem.Name
            Case "tsClose"
                Me.Close()
            Case "tsHelp"
                Dim fHelp As New TRZR_Help.NX.frmHelp
                fHelp.cmdLinkAddress = "Search.htm#0045"
                fHelp.Show(Me)
        End Select

    End Sub

    ''' <summary>
    ''' Shift+Enter runs a search and Escape closes the form; a plain Enter does nothing here.
    ''' </summary>
    Private Sub frmVideoSearch_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                If (e.Modifiers And Keys.Shift) = Keys.Shift Then
                    SearchBtn.PerformClick()
                    e.SuppressKeyPress = True   '警告音を抑制する
                End If
            Case Keys.Escape
                Me.Close()
        End Select

    End Sub
    ' ↑---------------------------------------------------------------------------------------------↑
    ' ↑                                   　ここまで メニューバー                                   ↑
    ' ↑---------------------------------------------------------------------------------------------↑
    ' ↓---------------------------------------------------------------------------------------------↓
    ' ↓                                    以下 検索条件                                            ↓
    ' ↓---------------------------------------------------------------------------------------------↓
    Private Sub CheckBox1_CheckStateChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckStateChanged
        ' Toggling the all-dates option enables or disables both pickers together and returns
        ' focus to the query box.
        If LoadSw = False Then Exit Sub
        If CheckBox1.CheckState = CheckState.Checked Then
            DateTimePicker1.Enabled = False
            DateTimePicker2.Enabled = False
            ComboBox1.Select()
        Else
            DateTimePicker1.Enabled = True
            DateTimePicker2.Enabled = True
            ComboBox1.Select()
        End If

    End Sub

    ''' <summary>
    ''' Keeps the range ordered: moving the start past the end drags the end along, and
    ''' DateTimePicker2_ValueChanged then finds no conflict. Focus then passes through SearchBtn
    ''' back to ComboBox1.
    ''' </summary>
    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1.ValueChanged
        If LoadSw = False Then Exit Sub
        If DateTimePicker1.Value > DateTimePicker2.Value Then
            DateTimePicker2.Value = DateTimePicker1.Value
        End If
        SearchBtn.Select()
        Application.DoEvents()
        ComboBox1.Select()

    End Sub


    ''' <summary>
    ''' Mirror of DateTimePicker1_ValueChanged: an end earlier than the start pulls the start back
    ''' to it.
    ''' </summary>
    Private Sub DateTimePicker2_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker2.ValueChanged
        If LoadSw = False Then Exit Sub
        If DateTimePicker1.Value > DateTimePicker2.Value Then
            DateTimePicker1.Value = DateTimePicker2.Value
        End If
        SearchBtn.Select()
        Application.DoEvents()
        ComboBox1.Select()

    End Sub


    ''' <summary>
    ''' RadioButton1 checked means every term must match; the other mode accepts any term, see
    ''' SearchEngineSub.
    ''' </summary>
    Private Sub RadioButton1_2_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton1.CheckedChanged, RadioButton2.CausesValidationChanged
        ComboBox1.Select()

    End Sub

    Private Sub SearchBtn_MouseEnter(sender As Object, e As EventArgs) Handles SearchBtn.MouseEnter
        SearchBtn.Select()

    End Sub
    ' ↑---------------------------------------------------------------------------------------------↑
    ' ↑                                   　ここまで 検索条件                                       ↑
    ' ↑---------------------------------------------------------------------------------------------↑
    ' ↓---------------------------------------------------------------------------------------------↓
    ' ↓                                    以下 検索開始                                            ↓
    ' ↓---------------------------------------------------------------------------------------------↓
    Private Sub SearchBtn_Click(sender As Object, e As EventArgs) Handles SearchBtn.Click
        ' Runs one search: validates the query, locks the UI, discards the previous result panels,
        ' splits the query into dataTbl and feeds each eligible date folder to SearchEngineSub,
        ' which counts hits in tmpKensu.
        Dim fromDateText As String, toDateText As String
        Dim ii As Integer
        Dim tmpKensu As Integer
        Dim tmpCombo As String

        ' An empty query is rejected before any state is touched.
        If ComboBox1.Text = "" Then
            MsgBox("検索テキストを指定して下さい", MsgBoxStyle.Exclamation)
            ComboBox1.Select()
            Exit Sub
        End If

        ' SearchEngineSub pumps messages through Application.DoEvents for every hit, so input
        ' would otherwise be handled mid-search; the close box, tsClose and both filter groups are
        ' locked too and unlocked at the end.
        SearchBtn.Enabled = False   '検索中は（再）検索をできないようにする
        tsClose.Enabled = False
        ControlBox = False
        GroupBox1.Enabled = False
        GroupBox2.Enabled = False

        ' IsArray is False while Panel2 is still Nothing, so this cleanup runs only after a search
        ' that found something.
        If IsArray(Panel2) = True Then
            ' Hit 0 is the designer control set, so it is hidden and emptied for reuse rather than
            ' disposed; its image is detached before disposal so the PictureBox never holds a
            ' disposed Image.
            Panel2(0).Visible = False
            RichTextBox1(0).Clear()
            If PictureBox1(0).Image IsNot Nothing Then
                Dim tmpImg As Image = PictureBox1(0).Image
                PictureBox1(0).Image = Nothing
                tmpImg.Dispose()
            End If
            ' Controls from index 1 up were created by controlArrayDefineSub and are disposed,
            ' which also removes them from Panel3; the arrays keep their old length until ReDim
            ' Preserve resizes them on the next hit.
            For ii = Panel2.GetUpperBound(0) To 1 Step -1
                If PictureBox1(ii).Image IsNot Nothing Then PictureBox1(ii).Image.Dispose()
                Panel2(ii).Dispose()
                PictureBox1(ii).Dispose()
                Label1(ii).Dispose()
                Label3(ii).Dispose()
                RichTextBox1(ii).Dispose()
            Next

        End If

        ' Folder names are compared with these as strings; with eight-digit yyyyMMdd names, string
        ' order equals date order, and both ends are inclusive.
        fromDateText = DateTimePicker1.Value.ToString("yyyyMMdd")
        toDateText = DateTimePicker2.Value.ToString("yyyyMMdd")

        ComboBox1.Text = Trim(ComboBox1.Text)
        ' Full-width spaces become ASCII spaces so either kind separates terms; RemoveEmptyEntries
        ' drops the gaps left by repeated spaces, so "cat  dog" yields two terms.
        ComboBox1.Text = Replace(ComboBox1.Text, "　", " ")
        dataTbl = ComboBox1.Text.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
        For ii = 0 To dataTbl.GetUpperBound(0)
            dataTbl(ii) = Trim(dataTbl(ii))
        Next

        ' Starts at -1 so it doubles as the index of the last hit; SearchEngineSub increments it
        ' by reference.
        tmpKensu = -1 '見つかった件数（tmpKensu=0なら1件がヒットしたタイミングを表している）
        TsLabel1.Text = ""

        ' Each subfolder of VideoInfoFolderPath holds one day's entries; with CheckBox1 checked
        ' all are searched, otherwise only those whose name lies in the picker range.
        For Each strx As String In System.IO.Directory.GetDirectories(VideoInfoFolderPath)

            If CheckBox1.CheckState = CheckState.Checked Then
                SearchEngineSub(strx, tmpKensu)
            ElseIf (System.IO.Path.GetFileName(strx) >= fromDateText And System.IO.Path.GetFileName(strx) <= toDateText) Then
                SearchEngineSub(strx, tmpKensu)
            End If
        Next

        ' Example: three hits leave tmpKensu at 2, and the status shows 3.
        If tmpKensu >= 0 Then
            TsLabel1.Text = (tmpKensu + 1).ToString + "件がヒットしました"
        Else
            TsLabel1.Text = ""
            MsgBox("指定したテキストはヒットしませんでした", MsgBoxStyle.Information)
        End If

        ' autoCompleteReadySub rebinds ComboBox1.DataSource, which can replace the text, so the
        ' query is saved first and put back after the history is updated.
        tmpCombo = ComboBox1.Text
        autoCompleteSourceAddSub(autoCompleteList, ComboBox1.Text)
        autoCompleteSourceSaveSub()
        autoCompleteReadySub()

        ComboBox1.Text = tmpCombo

        SearchBtn.Enabled = True
        tsClose.Enabled = True
        ControlBox = True
        GroupBox1.Enabled = True
        GroupBox2.Enabled = True

        ' Lets pending paint and input messages run before focus returns to the query box.
        Application.DoEvents()
        ComboBox1.Select()

    End Sub

    ''' <summary>
    ''' Searches one date folder: loads the XML file named after the folder itself, tests each
    ''' entry's title and comment against dataTbl, and builds and fills a result panel for every
    ''' hit, advancing the shared counter tKensu by reference.
    ''' </summary>
    Private Sub SearchEngineSub(ByVal vInfoFolder As String, ByRef tKensu As Integer)

        Dim ii As Integer, jj As Integer
        Dim cmpInfo As System.Globalization.CompareInfo
        Dim Idx As Integer
        Dim tmpVInfoFolder As String
        Dim textMix As String
        Dim searchFlag As Integer
        Dim tmpPointer As Integer

        ' Current-culture comparison with IgnoreCase, IgnoreKanaType and IgnoreWidth, so case,
        ' hiragana versus katakana and half versus full width do not block a match.
        cmpInfo = System.Globalization.CultureInfo.CurrentCulture.CompareInfo
        tmpVInfoFolder = System.IO.Path.GetFileName(vInfoFolder)
        videoXmlFile = vInfoFolder + "\" + tmpVInfoFolder + ".xml"

        ' When initialization reports failure the folder is skipped and tKensu stays unchanged.
        If VideoXmlInitializeFunction() = False Then
            Exit Sub
        End If

        ' VideoKensu becomes the entry count, and videoTitleArray, videoCommentArray,
        ' imgFNameArray and videoPathArray are read in parallel for indices 0 to VideoKensu-1.
        VideoKensu = VideoXmlReadFunction() '読込と整合性チェック

        For ii = 0 To VideoKensu - 1
            ' Tabs are stripped from the comment and a line feed joins it to the title; the same
            ' string is shown in the result box, so match offsets found here line up with the
            ' highlighting below.
            textMix = videoTitleArray(ii) + vbLf + Replace(videoCommentArray(ii), vbTab, "") 'タイトルとコメントを検索対象とする

            searchFlag = 0

            If ComboBox1.Text <> "" Then  '----- 検索条件を満たすか？

                For jj = 0 To UBound(dataTbl)
                    Idx = cmpInfo.IndexOf(textMix, dataTbl(jj), 0, CompareOptions.IgnoreCase Or CompareOptions.IgnoreKanaType Or CompareOptions.IgnoreWidth)
                    ' In all-terms mode the first missing term zeroes searchFlag and stops;
                    ' otherwise searchFlag counts found terms, so any single match is enough.
                    ' Example: terms "cat dog" against text containing only "cat" give 0 in
                    ' all-terms mode and 1 otherwise.
                    If RadioButton1.Checked = True And Idx = -1 Then
                        searchFlag = 0
                        Exit For
                    End If
                    If Idx <> -1 Then
                        searchFlag = searchFlag + 1
                    End If
                Next

            End If

            'ヒットしたものゝみ表示する
            If searchFlag > 0 Or (ComboBox1.Text = "" And searchFlag = 0) Then
                ' tKensu becomes this hit's index; the first hit (0) reveals the template panel,
                ' and controlArrayDefineSub grows the arrays to include it.
                tKensu = tKensu + 1
                If tKensu = 0 Then Panel2_0.Visible = True
                controlArrayDefineSub(tKensu)
                Panel2(tKensu).Text = videoTitleArray(ii)
                Try
                    ' The thumbnail is loaded from the folder with backslashes turned into the
                    ' platform separator; any load failure shows the loadFail resource instead.
                    PictureBox1(tKensu).Image = New Bitmap((vInfoFolder + "\" + imgFNameArray(ii)).Replace("\", IO.Path.DirectorySeparatorChar))
                Catch ex As Exception
                    PictureBox1(tKensu).Image = My.Resources.loadFail
                End Try
                ' The folder name is read as yyyyMMdd: the first four characters are the year,
                ' characters five and six the month and the last two the day, reformatted as
                ' yyyy/MM/dd.
                Label3(tKensu).Text = CDate(Strings.Left(tmpVInfoFolder, 4) + "/" + Mid(tmpVInfoFolder, 5, 2) + "/" + Strings.Right(tmpVInfoFolder, 2)).ToString("yyyy/MM/dd") '名前をつけ直す
                Label1(tKensu).Text = videoPathArray(ii)
                ' The Tag carries the video path for the click handler attached in
                ' controlArrayDefineSub.
                PictureBox1(tKensu).Tag = videoPathArray(ii)
                RichTextBox1(tKensu).Text = textMix
                ' The tooltip shows the comment with tabs turned into line breaks, unlike the box,
                ' where they are removed.
                ToolTip1.SetToolTip(RichTextBox1(tKensu), Replace(videoCommentArray(ii), vbTab, vbCrLf))

                ' Order matters: the box is sized to the image first, then centered using that
                ' size, then the panel is placed relative to the earlier panels.
                ImageSizeSetSub(tKensu)
                ImagePositionSetSub(tKensu)
                LayoutSetSub(tKensu)

                If ComboBox1.Text <> "" Then
                    ' Each occurrence found is selected in the box and coloured; after each find
                    ' the search start advances by the term length, and the loop ends on no match
                    ' or once the start passes the last character, then the selection start goes
                    ' back to 0.
                    For jj = 0 To UBound(dataTbl) '赤い文字で検索テキストを表示
                        tmpPointer = 0
                        Do
                            Idx = cmpInfo.IndexOf(textMix, dataTbl(jj), tmpPointer, CompareOptions.IgnoreCase Or CompareOptions.IgnoreKanaType Or CompareOptions.IgnoreWidth)
                            If Idx <> -1 Then
                                RichTextBox1(tKensu).SelectionStart = Idx
                                RichTextBox1(tKensu).SelectionLength = dataTbl(jj).Length
                                RichTextBox1(tKensu).SelectionColor = Color.Red
                                tmpPointer = tmpPointer + dataTbl(jj).Length
                            End If
                        Loop While Idx <> -1 AndAlso tmpPointer <= textMix.Length - 1
                        RichTextBox1(tKensu).SelectionStart = 0
                    Next
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Places panels in two columns: 0 keeps its designer position, odd indices sit to the right of
    ''' the previous panel, and even indices from 2 start a new row at panel 0's left, 4 pixels
    ''' under the panel two back. Example: 4 goes under 2, and 5 beside 4. Panels must be laid out
    ''' in index order.
    ''' </summary>
    Private Sub LayoutSetSub(ByVal Idx As Integer)
        Dim kk As Integer
        kk = Idx Mod 2
        Select Case Idx
            Case 0
            Case 1
                Panel2(1).Location = New Point(Panel2(0).Right, Panel2(0).Top)
            Case Else
                If kk = 0 Then
                    Panel2(Idx).Location = New Point(Panel2(0).Left, Panel2(Idx - 2).Bottom + 4)
                Else
                    Panel2(Idx).Location = New Point(Panel2(Idx - 1).Right, Panel2(Idx - 1).Top)
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Resizes the thumbnail box to fit its image within the template width and height through
    ''' LorraRia.PhotoSizeFit.
    ''' </summary>
    Private Sub ImageSizeSetSub(ByVal Idx As Integer)
        Dim tmpPhotoSizeFit As New LorraRia.PhotoSizeFit
        tmpPhotoSizeFit.PhotoSizeFit(PictureBox1(Idx).Image, PictureBox1(Idx), PicBox1Width, PicBox1Height)

    End Sub

    ''' <summary>
    ''' Example: template width 200 at left 10 with a fitted width of 150 gives left 35; the top
    ''' always stays the template's.
    ''' </summary>
    Private Sub ImagePositionSetSub(ByVal Idx As Integer)
        'x, Y軸の“中央”に画像を配置
        PictureBox1(Idx).Location = New Point((PicBox1Width - PictureBox1(Idx).Width) / 2 + PicBox1Left, PicBox1Top)

        ' DoEvents lets each new panel paint as hits are added, which is why SearchBtn_Click locks
        ' the UI.
        Application.DoEvents()

    End Sub

    ' ↑---------------------------------------------------------------------------------------------↑
    ' ↑                                   ここまで 検索条件                                         ↑
    ' ↑---------------------------------------------------------------------------------------------↑

    Private Sub WindowSizeRestoreSaveSub(ByVal RestoreSave As String)
        'ウィンドウサイズの復元（ロード時）と保存（クロージング時）
        Select Case RestoreSave
            ' Restore reads the saved bounds, defaulting to 100,100 and the designer size, plus
            ' the all-dates flag and a date range defaulting to today.
            Case "restore"
                Me.Top = CInt(GetSetting("TALNOREL_Diary.NP", "VideoSearch", "MeTop", CStr(100)))
                Me.Left = CInt(GetSetting("TALNOREL_Diary.NP", "VideoSearch", "MeLeft", CStr(100)))
                Me.Width = CInt(GetSetting("TALNOREL_Diary.NP", "VideoSearch", "MeWidth", CStr(Width)))
                Me.Height = CInt(GetSetting("TALNOREL_Diary.NP", "VideoSearch", "MeHeight", CStr(Height)))
                CheckBox1.Checked = GetSetting("TALNOREL_Diary.NP", "VideoSearch", "CheckBox1", True)
                DateTimePicker1.Value = GetSetting("TALNOREL_Diary.NP", "VideoSearch", "FromDate", Today.ToString("yyyy/MM/dd"))
                DateTimePicker2.Value = GetSetting("TALNOREL_Diary.NP", "VideoSearch", "ToDate", Today.ToString("yyyy/MM/dd"))

            ' Bounds are saved only in the normal state, so maximized or minimized sizes are not
            ' restored next time; the filters are always saved.
            Case "save"
                If Me.WindowState = FormWindowState.Normal Then
                    SaveSetting("TALNOREL_Diary.NP", "VideoSearch", "MeTop", CStr(Me.Top))
                    SaveSetting("TALNOREL_Diary.NP", "VideoSearch", "MeLeft", CStr(Me.Left))
                    SaveSetting("TALNOREL_Diary.NP", "VideoSearch", "MeWidth", CStr(Me.Width))
                    SaveSetting("TALNOREL_Diary.NP", "VideoSearch", "MeHeight", CStr(Me.Height))
                End If
                SaveSetting("TALNOREL_Diary.NP", "VideoSearch", "CheckBox1", CheckBox1.Checked.ToString)
                SaveSetting("TALNOREL_Diary.NP", "VideoSearch", "FromDate", DateTimePicker1.Value.ToString("yyyy/MM/dd"))
                SaveSetting("TALNOREL_Diary.NP", "VideoSearch", "ToDate", DateTimePicker2.Value.ToString("yyyy/MM/dd"))

        End Select

    End Sub

    ' ↓---------------------------------------------------------------------------------------------------------------↓
    ' ↓   以下 検索結果一覧表示のためのコントロールの配列化とプロパティ                                            ↓
    ' ↓---------------------------------------------------------------------------------------------------------------↓

    Private Sub controlArrayDefineSub(ByVal Idx As Integer) '現在のコントロールと配置状態を記録
        '1つのコントロールから必要数だけ生成

        ReDim Preserve Panel2(Idx), PictureBox1(Idx), Label1(Idx), Label3(Idx), RichTextBox1(Idx)

        ' ReDim Preserve has just grown every array to Idx; index 0 binds the designer controls
        ' and applies the startup comment font size, and any other index gets fresh controls
        ' copying index 0's properties inside a new panel added to Panel3.
        If Idx = 0 Then
            Panel2(0) = Panel2_0
            Panel2(0).Width = (Panel3.Width - 20) / 2   'VscrollBarの幅を考慮
            PictureBox1(0) = PictureBox1_000
            Label1(0) = Label1_0
            Label3(0) = Label3_0
            RichTextBox1(0) = RichTextBox1_0
            'CmtフォントサイズはStartup.frmで設定されたサイズに設定する
            Label3(0).Font = New Font(Label3(0).Font.Name, CInt(GetSetting("TALNOREL_Diary.NP", "StartUp", "CmtFontSize", "10")))
            RichTextBox1(0).Font = New Font(RichTextBox1(0).Font.Name, CInt(GetSetting("TALNOREL_Diary.NP", "StartUp", "CmtFontSize", "10")))
        Else

            ' Copies are taken from element 0 after its width and fonts were set, so every result
            ' panel matches the template.
            Panel2(Idx) = New Panel
            Panel2(Idx).Size = Panel2(0).Size
            Panel2(Idx).Anchor = Panel2(0).Anchor
            Panel2(Idx).BackColor = Panel2(0).BackColor
            Panel2(Idx).ForeColor = Panel2(0).ForeColor
            Panel2(Idx).Font = Panel2(0).Font
            Panel3.Controls.Add(Panel2(Idx))

            PictureBox1(Idx) = New PictureBox

            Panel2(Idx).Controls.Add(PictureBox1(Idx))
            PictureBox1(Idx).SizeMode = PictureBox1(0).SizeMode
            PictureBox1(Idx).BorderStyle = PictureBox1(0).BorderStyle
            PictureBox1(Idx).Cursor = PictureBox1(0).Cursor

            Label3(Idx) = New Label
            Panel2(Idx).Controls.Add(Label3(Idx))
            Label3(Idx).Size = Label3(0).Size
            Label3(Idx).Location = Label3(0).Location
            Label3(Idx).Anchor = Label3(0).Anchor
            Label3(Idx).AutoSize = Label3(0).AutoSize
            Label3(Idx).AutoEllipsis = Label3(0).AutoEllipsis
            Label3(Idx).Font = Label3(0).Font
            Label3(Idx).ForeColor = Label3(0).ForeColor
            Label3(Idx).BackColor = Label3(0).BackColor
            Label3(Idx).BorderStyle = Label3(0).BorderStyle


            Label1(Idx) = New Label
            Panel2(Idx).Controls.Add(Label1(Idx))
            Label1(Idx).Size = Label1(0).Size
            Label1(Idx).Location = Label1(0).Location
            Label1(Idx).Anchor = Label1(0).Anchor
            Label1(Idx).AutoSize = Label1(0).AutoSize
            Label1(Idx).AutoEllipsis = Label1(0).AutoEllipsis
            Label1(Idx).Font = Label1(0).Font
            Label1(Idx).ForeColor = Label1(0).ForeColor
            Label1(Idx).BackColor = Label1(0).BackColor
            Label1(Idx).BorderStyle = Label1(0).BorderStyle

            RichTextBox1(Idx) = New RichTextBox
            Panel2(Idx).Controls.Add(RichTextBox1(Idx))
            RichTextBox1(Idx).Size = RichTextBox1(0).Size
            RichTextBox1(Idx).Location = RichTextBox1(0).Location
            RichTextBox1(Idx).Anchor = RichTextBox1(0).Anchor
            RichTextBox1(Idx).Font = RichTextBox1(0).Font
            RichTextBox1(Idx).BackColor = RichTextBox1(0).BackColor
            RichTextBox1(Idx).BorderStyle = RichTextBox1(0).BorderStyle
            RichTextBox1(Idx).Multiline = RichTextBox1(0).Multiline
            RichTextBox1(Idx).ForeColor = RichTextBox1(0).ForeColor
            RichTextBox1(Idx).ScrollBars = RichTextBox1(0).ScrollBars
            RichTextBox1(Idx).BorderStyle = RichTextBox1(0).BorderStyle
            RichTextBox1(Idx).ShortcutsEnabled = RichTextBox1(0).ShortcutsEnabled

        End If

        ' Handlers are removed before being added because index 0 reuses the same designer
        ' controls on every search; without the removal each search would add another subscription
        ' and a click would fire once per search. Removing a handler that was never added does
        ' nothing.
        PictureBox1(Idx).Name = "PictureBox1_" + Idx.ToString("000")
        RemoveHandler PictureBox1(Idx).MouseEnter, AddressOf PictureBox1_MouseEnter
        RemoveHandler PictureBox1(Idx).MouseLeave, AddressOf PictureBox1_MouseLeave
        RemoveHandler PictureBox1(Idx).MouseUp, AddressOf PictureBox1_MouseUp
        RemoveHandler RichTextBox1(Idx).GotFocus, AddressOf RichTextBox1_GotFocus
        AddHandler PictureBox1(Idx).MouseEnter, AddressOf PictureBox1_MouseEnter
        AddHandler PictureBox1(Idx).MouseLeave, AddressOf PictureBox1_MouseLeave
        AddHandler PictureBox1(Idx).MouseUp, AddressOf PictureBox1_MouseUp
        AddHandler RichTextBox1(Idx).GotFocus, AddressOf RichTextBox1_GotFocus
        ToolTip1.SetToolTip(PictureBox1(Idx), "クリックすると再生します")

    End Sub

    ' ↑---------------------------------------------------------------------------------------------------------------↑
    ' ↑   ここまで 検索結果一覧表示のためのコントロールの配列化とプロパティ                                         ↑
    ' ↑---------------------------------------------------------------------------------------------------------------↑

    Private Sub frmVideoSearch_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated
        ' Gives Panel3 focus whenever the form activates, so wheel and key scrolling go to the
        ' results.
        Panel3.Focus()

    End Sub

    ''' <summary>
    ''' Scrolls Panel3 when the wheel turns over it. AutoScrollPosition reads as negative offsets
    ''' but is set with positive ones, hence the negation. Example: one notch forward, Delta 120,
    ''' moves 12 pixels up.
    ''' </summary>
    Private Sub frmVideoSearch_MouseWheel(sender As Object, e As MouseEventArgs) Handles Me.MouseWheel
        Dim tmpPos As Point
        tmpPos = Me.PointToClient(Control.MousePosition)

        If Me.GetChildAtPoint(tmpPos, GetChildAtPointSkip.None) Is Panel3 Then
            Dim _posScrollPanel1 As Point = Panel3.AutoScrollPosition
            _posScrollPanel1.Y = -_posScrollPanel1.Y
            _posScrollPanel1.Y -= e.Delta / 10
            Panel3.AutoScrollPosition = _posScrollPanel1
        End If
    End Sub

    ''' <summary>
    ''' Resets the caret and moves focus back to Panel3, so clicking a result box does not leave a
    ''' caret inside it.
    ''' </summary>
    Private Sub RichTextBox1_GotFocus(sender As Object, e As EventArgs)

        DirectCast(sender, RichTextBox).SelectionStart = 0
        Panel3.Focus()

    End Sub

    ''' <summary>
    ''' Rebuilds the history from the registry: the value is tab-separated, oldest first; the
    ''' collection keeps that order, and a reversed copy becomes ComboBox1's DataSource so the
    ''' newest query appears at the top.
    ''' </summary>
    Private Sub autoCompleteReadySub()
        'コンボボックスのオートコンプリートの前準備
        ComboBox1.AutoCompleteMode = AutoCompleteMode.Suggest '入力サポート
        ComboBox1.AutoCompleteSource = AutoCompleteSource.CustomSource 'ソースはカスタムリスト
        ComboBox1.AutoCompleteCustomSource = autoCompleteList 'サジェストリストを設定

        'コンボボックスに落ちているリストを取り込みコレクション（リストボックス）を再構築する
        autoCompleteList.Clear()
        Dim tmpStr As String = GetSetting("TALNOREL_Diary.NP", "VideoSearch", "SearchString", "")
        If tmpStr <> "" Then
            Dim tmpAryStr() As String = tmpStr.Split(vbTab)
            autoCompleteList.AddRange(tmpAryStr)
            Dim tmpAry1 As Array = Array.CreateInstance(GetType(String), tmpAryStr.GetUpperBound(0) + 1)
            Array.Copy(tmpAryStr, tmpAry1, tmpAry1.Length)
            Array.Reverse(tmpAry1)
            ComboBox1.DataSource = tmpAry1   '逆順にしてコンボボックスに貼り付け
        End If

    End Sub

    ''' <summary>
    ''' A query already in the history is moved to the end, keeping the collection in order of last
    ''' use; empty text is ignored.
    ''' </summary>
    Private Sub autoCompleteSourceAddSub(ByRef autoCompleteSource As AutoCompleteStringCollection, ByVal val As String)
        'コレクションの並び方はテキストの絶対的並びであり、いじることはできない
        'リストボックスの表示は逆順とする

        If String.IsNullOrEmpty(val) Then Exit Sub
        If Not autoCompleteSource.Contains(val) Then
            '同じ名前がオートコンプリートリストになければ新規要素をリストに追加
            autoCompleteSource.Add(val)
        Else
            autoCompleteSource.Remove(val)
            autoCompleteSource.Add(val)
        End If

    End Sub

    ''' <summary>
    ''' Writes the history back as one tab-joined registry value; items are trimmed and stripped of
    ''' tabs and line breaks so none can split into extra entries on reload.
    ''' </summary>
    Private Sub autoCompleteSourceSaveSub()
        Dim strx As String
        Dim ii As Integer
        Dim tmpInt As Integer
        '20を越えるようであれば古いものをセーブしない
        If autoCompleteList.Count >= 21 Then
            For ii = 1 To autoCompleteList.Count - 20
                autoCompleteList.RemoveAt(ii - 1)
            Next
        End If

        strx = ""
        tmpInt = 0
        For Each tmpStr As String In autoCompleteList
            tmpInt = tmpInt + 1
            tmpStr = Trim(tmpStr)
            If tmpStr <> "" Then tmpStr = tmpStr.Replace(vbTab, "")
            If tmpStr <> "" Then tmpStr = tmpStr.Replace(vbCrLf, "")
            If tmpStr <> "" Then tmpStr = tmpStr.Replace(vbCr, "")
            If tmpStr <> "" Then tmpStr = tmpStr.Replace(vbLf, "")
            ' Adds a tab only between items, never before the first one.
            If strx <> "" Then strx = strx + vbTab
            strx = strx + tmpStr
        Next

        SaveSetting("TALNOREL_Diary.NP", "VideoSearch", "SearchString", strx)
    End Sub

    ''' <summary>
    ''' For tsClose and tsHelp the item's ToolTipText is shown as a balloon on ToolStrip1 through
    ''' ToolTip1, and the strip's own item tooltips are switched off so two tips do not appear.
    ''' </summary>
    Private Sub ToolStrip1_MouseEnter_ToolTip(sender As Object, e As EventArgs) Handles tsClose.MouseEnter, tsHelp.MouseEnter
        ToolStrip1.ShowItemToolTips = False
        ToolTip1.AutoPopDelay = 5000
        ToolTip1.IsBalloon = True
        ToolTip1.SetToolTip(ToolStrip1, sender.tooltiptext)

    End Sub

    ''' <summary>
    ''' Moving off those two items restores the strip's own tooltips and clears the balloon.
    ''' </summary>
    Private Sub ToolStrip1_MouseMove(sender As Object, e As MouseEventArgs) Handles ToolStrip1.MouseMove
        If ToolStrip1.GetItemAt(e.Location) IsNot tsClose AndAlso ToolStrip1.GetItemAt(e.Location) IsNot tsHelp Then
            ToolStrip1.ShowItemToolTips = True
            ToolTip1.SetToolTip(ToolStrip1, "")
        End If

    End Sub

    ''' <summary>
    ''' Every tip from ToolTip1, including the comment tooltips on the result boxes, is drawn at 500
    ''' by 50.
    ''' </summary>
    Private Sub ToolTip1_Popup(sender As Object, e As PopupEventArgs) Handles ToolTip1.Popup
        'ToolTipサイズのカスタマイズ
        e.ToolTipSize = New Size(500, 50)

    End Sub

End Class
End Namespace
