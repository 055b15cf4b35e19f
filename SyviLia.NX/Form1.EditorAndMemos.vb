' Implements the memo editor inside the main form: a RichTextBox with its own right-click menu
' (clipboard, photo paste, font, bullets, date and time stamps), a five-second timer that counts
' down to an automatic save, and a TreeView that mirrors the memo folder on disk. Tree nodes carry
' the Tag "Fold" or "File", and GetFullPath turns a node back into a disk path by dropping the
' root node's text and, for files, appending ".dat". memoReadSub loads a node's memo into the
' editor and records it in currentMemoPath; the recursive node walkers use that path or
' memoOpenKey to find, select and reopen memos. ControlInitSub must run before any memo is loaded.
Imports System.IO 'テキストファイル書込で必要
Imports LorraRia
Imports VelbeVan.NX
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices 'API(キー制御)で必要
Namespace SyviLia.NX

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "メモ編集画面"
    ''' <summary>
    ''' Panel2 is repainted whenever the editor's selection, text or scroll position changes, so
    ''' what it draws stays in step with the editor.
    ''' </summary>
    Private Sub RichTextBox1_MouseUp(sender As Object, e As MouseEventArgs) Handles RichTextBox1.MouseUp
        'マウス操作で選択状態が変わった場合の処理
        Panel2.Invalidate()
    End Sub
    Private Sub RichTextBox1_TextChanged(sender As Object, e As EventArgs) Handles RichTextBox1.TextChanged
        ' Any edit marks the memo as modified and turns on Undo in both the toolbar and the menu;
        ' memoReadSub detaches this handler while loading so that a load does not count as an
        ' edit.
        updateMemoSw = True
        Me.tsUndo.Enabled = True
        Me.mnUndo.Enabled = Me.tsUndo.Enabled

        'テキストが変更された場合の処理
        Panel2.Invalidate()
    End Sub
    Private Sub RichTextBox1_VScroll(sender As Object, e As EventArgs) Handles RichTextBox1.VScroll
        Panel2.Invalidate()
    End Sub
    Private Sub RichTextBox1_LinkClicked(sender As Object, e As System.Windows.Forms.LinkClickedEventArgs) Handles RichTextBox1.LinkClicked
        'リンクがクリックされたら、ブラウザを起動する
        Dim htmlLink As New HtmlLinkClicked
        ' URLs become clickable because ControlInitSub turns on DetectUrls.
        htmlLink.HtmlLinkClicked(e.LinkText)
    End Sub

    Private Sub RichTextBox1_ContextMenu2_MouseUp(sender As Object, e As MouseEventArgs) Handles RichTextBox1.MouseUp
        ' A second MouseUp handler on the same editor: on right-click with no selection it moves
        ' the caret to the click point before showing the menu, so date, time and paste items
        ' insert where the user clicked.
        If (e.Button And MouseButtons.Right) = MouseButtons.Right Then
            'マウスの右クリック
            If CType(sender, RichTextBox).SelectionLength = 0 Then
                'TextLength=CaretIndex&SelectionStart
                CType(sender, RichTextBox).Focus()
                Dim tLen As Integer = CType(sender, RichTextBox).TextLength
                Dim loc As Point = CType(sender, RichTextBox).GetPositionFromCharIndex(tLen)
                ' Example: if the end of the text sits at Y=100, a click at Y=150 is more than 40
                ' pixels lower and sends the caret to the end; a click at Y=120 does so only when
                ' it is also at or right of the end's X.
                If e.Y > (loc.Y + 40) Then
                    'カーソルポスがテキスト終端から下に40ピクセル以上離れていればテキスト終端へカーソルをジャンプ
                    CType(sender, RichTextBox).SelectionStart = CType(sender, RichTextBox).TextLength
                ElseIf e.Y > loc.Y AndAlso e.X >= loc.X Then
                    'カーソルポスがテキスト終端より下で、X軸がテキスト終端より右ならばテキスト終端へカーソルをジャンプ
                    CType(sender, RichTextBox).SelectionStart = CType(sender, RichTextBox).TextLength
                Else
                    'その他：通常のカーソル配置処理(※選択文字がある状態で右クリックすると、選択がクリアされることを回避)
                    CType(sender, RichTextBox).SelectionStart = CType(sender, RichTextBox).GetCharIndexFromPosition(e.Location)
                End If
            End If
            ' With an existing selection the caret is left alone, so the menu acts on that
            ' selection.
            ContextMenuStrip2.Show(sender, New Point(e.X, e.Y))
            '引数Locationがないと、第一引数で指定したコントロールのクライアント座標の左上コーナー
        End If
    End Sub
    Private Sub ContextMenuStrip2_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip2.Opening
        Dim darkModeClass1 As New DarkMode
        ' Every item is first enabled and then switched off below according to the selection and
        ' clipboard, so the menu always reflects state at the moment it opens.
        darkModeClass1.DarkMode_ContextMenuStrip_Sub(DarkMode, ContextMenuStrip2,
                                                                    BaseMiddleColor2) '「全選択」から上
        '「全選択」から下
        cmCopy.Enabled = True
        cmCut.Enabled = True
        cmPaste.Enabled = False
        cmAll_Select.Enabled = True
        cmFont.Enabled = True
        cmFontColor.Enabled = True
        cmDelete2.Enabled = True

        If RichTextBox1.SelectionLength = 0 Then cmCut.Enabled = False

        Dim iData As System.Windows.Forms.IDataObject
        ' Paste is offered for plain text or RTF, matching the two formats cmPaste_Click can
        ' handle.
        iData = Clipboard.GetDataObject()
        ' Mono gives no data object for an empty clipboard.
        If iData IsNot Nothing AndAlso (iData.GetDataPresent(DataFormats.Text) = True _
            Or iData.GetDataPresent(DataFormats.Rtf) = True) Then
            Me.cmPaste.Enabled = True
        End If

        csPhotoPaste2.Enabled = False
        ' PhotoImage is preloaded here and shared with csPhotoPaste2_Click, so that item pastes
        ' whatever image was on the clipboard when the menu opened.
        If Clipboard.ContainsImage Then
            ' Clipboard is of Image Type
            PhotoImage = System.Windows.Forms.Clipboard.GetImage()
            csPhotoPaste2.Enabled = True
        ElseIf Clipboard.ContainsFileDropList Then
            Dim Coll As System.Collections.Specialized.StringCollection
            Coll = Clipboard.GetFileDropList()
            ' Only a single copied file with an image extension is accepted; several files, or one
            ' file that fails to load, leave clipboard photo paste disabled.
            If Coll.Count = 1 Then
                Dim strEx As String = LCase(IO.Path.GetExtension(Coll(0)))
                If Array.IndexOf({".jpg", ".jpeg", ".bmp", ".gif", ".png"}, strEx) <> -1 Then
                    Try
                        ' The file is read fully into memory before decoding, so the file handle
                        ' is closed again once ReadAllBytes returns.
                        Dim fs As New IO.MemoryStream(IO.File.ReadAllBytes(Coll(0)))
                        PhotoImage = Image.FromStream(fs, False, False)
                        csPhotoPaste2.Enabled = True
                    Catch ex As System.Exception
                        PhotoImage = Nothing
                        csPhotoPaste2.Enabled = False
                    End Try
                End If
            Else
                PhotoImage = Nothing
                csPhotoPaste2.Enabled = False
            End If
        End If

        If RichTextBox1.SelectionLength = 0 Then cmFont.Enabled = False
        If RichTextBox1.SelectionLength = 0 Then cmFontColor.Enabled = False

        csBullet.Visible = True
        ' The reset-bullet item shows only when getBulletNumbering reports a nonzero value for the
        ' editor.
        csBulletReset.Visible = CBool(IIf(getBulletNumbering(RichTextBox1) = 0, False, True)) '書式解除がみえるかチェック

        Dim culture As System.Globalization.CultureInfo
        culture = New System.Globalization.CultureInfo("ja-JP", True)
        ' With the Japanese calendar attached, the "gg" specifier in cmDateAdd5 renders the era
        ' name and "yy" the year within that era.
        culture.DateTimeFormat.Calendar = New System.Globalization.JapaneseCalendar

        ' The menu captions themselves are the text that cmDateAdd_Click and cmTimeAdd_Click
        ' insert, so the stamp is the time at which the menu was opened, not the time of the
        ' click.
        cmDateAdd1.Text = Today.ToString("yyyy/MM/dd")
        cmDateAdd2.Text = DateString
        cmDateAdd3.Text = FormatDateTime(Today, DateFormat.LongDate)
        cmDateAdd4.Text = Today.ToString("yyyy年M月d日（ddd）")
        cmDateAdd5.Text = Today.ToString("ggyy年M月d日dddd", culture)

        ' The two-digit "HH" hour is compared as a string; because both sides have two digits,
        ' "09" sorts before "12" and "13" after, giving AM/PM and 午前/午後.
        Dim a1 As String = CStr(IIf(Now.ToString("HH") >= "12", "PM", "AM"))
        Dim a2 As String = CStr(IIf(Now.ToString("HH") >= "12", "午後", "午前"))
        cmTimeAdd1.Text = Now.ToString("H:m:s")
        cmTimeAdd2.Text = Now.ToString("h:m:s") & a1
        cmTimeAdd3.Text = a2 & Now.ToString("h時m分s秒")
        cmTimeAdd4.Text = Now.ToString("H:m")
        cmTimeAdd5.Text = Now.ToString("h:m") & a1
        cmTimeAdd6.Text = a2 & Now.ToString("h時m分")

        If RichTextBox1.SelectionLength = 0 Then cmDelete2.Enabled = False
    End Sub
    Private Sub cmCopy_Click(sender As Object, e As EventArgs) Handles cmCopy.Click
        ' With nothing selected the whole memo is copied with formatting and the selection is
        ' collapsed again, so the user's view does not change.
        If RichTextBox1.SelectionLength = 0 Then
            RichTextBox1.SelectAll() '書式を含めコピー
            RichTextBox1.Copy()
            RichTextBox1.SelectionLength = 0 '全解除
        Else
            RichTextBox1.Copy()
        End If

        'セレクションクリアーされたクリップボードを更新
        'DarkMode確認
        Dim rtb1 As New RichTextBox '一時的
        ' The copied content is pasted into a scratch RichTextBox, passed through
        ' DarkMode_RichTextBox_Sub_2 and copied back, so the clipboard ends up holding the
        ' processed RTF instead of the editor's raw content.
        rtb1.Paste()
        Dim darkModeClass1 As New DarkMode
        darkModeClass1.DarkMode_RichTextBox_Sub_2(DarkMode, rtb1)
        rtb1.SelectAll()
        rtb1.Copy()
        rtb1.Dispose()
    End Sub
    Private Sub cmCut_Click(sender As Object, e As EventArgs) Handles cmCut.Click
        RichTextBox1.Copy()
        ' Setting SelectedRtf to an empty string removes the selection once it is on the
        ' clipboard.
        RichTextBox1.SelectedRtf = ""

        'セレクションクリアーされたクリップボードを更新
        'DarkMode確認
        Dim rtb1 As New RichTextBox '一時的
        ' Same scratch-box round trip as in cmCopy_Click, applied to the cut text.
        rtb1.Paste()
        Dim darkModeClass1 As New DarkMode
        darkModeClass1.DarkMode_RichTextBox_Sub_2(DarkMode, rtb1)
        rtb1.SelectAll()
        rtb1.Copy()
        rtb1.Dispose()
    End Sub
    Private Sub cmPaste_Click(sender As Object, e As EventArgs) Handles cmPaste.Click
        Dim iData As System.Windows.Forms.IDataObject
        iData = Clipboard.GetDataObject()

        ' RTF is preferred over plain text; RTF is first loaded into a scratch box and passed
        ' through DarkMode_RichTextBox_Sub_1 before it replaces the selection.
        If iData.GetDataPresent(DataFormats.Rtf) = True Then
            Dim rtb1 As New RichTextBox
            rtb1.Rtf = CStr(iData.GetData(DataFormats.Rtf))

            'DarkModeチェック
            Dim darkModeClass1 As New DarkMode
            darkModeClass1.DarkMode_RichTextBox_Sub_1(DarkMode, rtb1)
            '貼り付ける
            RichTextBox1.SelectedRtf = rtb1.Rtf
        ElseIf iData.GetDataPresent(DataFormats.Text) = True Then
            RichTextBox1.SelectedText = CStr(iData.GetData(DataFormats.Text))
        End If

        ' The ClipBoardClear startup setting, read as a Boolean string defaulting to False,
        ' empties the clipboard after every paste.
        If CBool(GetSetting("TALNOREL_Diary.NP", "StartUp", "ClipBoardClear", "False")) Then
            System.Windows.Forms.Clipboard.Clear() 'クリップボードを空
        End If
    End Sub
    Private Sub csPhotoPaste1_Click(sender As Object, e As EventArgs) Handles csPhotoPaste1.Click
        '写真から貼り付け（参照）
        Dim fileDLG As New OpenFileDialog
        fileDLG.FileName = ""
        fileDLG.Filter = "画像ファイル(*.jpg;*.jpeg;*.png;*.gif;*.bmp)|*.jpg;*.jpeg;*.png;*.gif;*.bmp|すべてのファイル(*.*)|*.*"
        fileDLG.FilterIndex = 1
        fileDLG.Title = "写真ファイルを選択してください"
        fileDLG.RestoreDirectory = True
        fileDLG.CheckFileExists = True
        fileDLG.CheckPathExists = True
        fileDLG.Multiselect = False
        'ファイルダイアログを表示する
        If fileDLG.ShowDialog() = DialogResult.OK Then
            Try
                Using fs As New FileStream(fileDLG.FileName, FileMode.Open, FileAccess.Read)
                    ' The file is copied into a MemoryStream and decoded with validation on; an
                    ' unreadable or non-image file lands in the Catch and shows a message instead
                    ' of opening the paste form.
                    Dim img As Image = Image.FromStream(New MemoryStream(New BinaryReader(fs).ReadBytes(CInt(fs.Length))), True, True)
                    ' frmPhotoRtbPaste receives this form and the "Memo" target; it is shown
                    ' modeless with this form as owner.
                    Dim pasteForm As New frmPhotoRtbPaste(Me, "Memo", img)
                    pasteForm.Show(Me)
                End Using
            Catch ex As Exception
                MsgBox("写真の取り込みに失敗しました", MsgBoxStyle.Information, "徒然Diary.NX")
            End Try
        End If
        fileDLG.Dispose()
    End Sub
    Private Sub csPhotoPaste2_Click(sender As Object, e As EventArgs) Handles csPhotoPaste2.Click
        '貼り付け（クリップボード）
        Dim pasteForm As New frmPhotoRtbPaste(Me, "Memo", PhotoImage)
        pasteForm.Show(Me)
    End Sub
    Private Sub cmAll_Select_Click(sender As Object, e As System.EventArgs) Handles cmAll_Select.Click
        'すべて選択
        RichTextBox1.SelectAll()
        Panel2.Invalidate()
    End Sub
    Private Sub cmFont_Click(sender As Object, e As System.EventArgs) Handles cmFont.Click
        Using fontDLG As New FontDialog()
            fontDLG.FontMustExist = True
            fontDLG.ShowColor = False
            fontDLG.AllowVerticalFonts = False
            fontDLG.ShowEffects = True
            fontDLG.ShowApply = True

            'もしすでにフォントが指定されているときは
            '初期選択フォントを設定する
            If RichTextBox1.SelectionFont IsNot Nothing Then
                ' The dialog starts on the selection's font; SelectionFont is Nothing when the
                ' selection mixes fonts, and then the dialog default is kept.
                fontDLG.Font = RichTextBox1.SelectionFont
            End If

            If fontDLG.ShowDialog() = DialogResult.OK Then
                '選択された文字列にフォントを設定する
                RichTextBox1.SelectionFont = fontDLG.Font
            End If

        End Using
    End Sub
    Private Sub cmFontColor_Click(sender As Object, e As EventArgs) Handles cmFontColor.Click
        Dim cdi As New ColorDialogClass(RichTextBox1.SelectionColor)
        ' The colour is applied only when ColorDialogClass reports ResultPro = 1.
        If cdi.ResultPro = 1 Then
            RichTextBox1.SelectionColor = cdi.newColorPro
        End If
        cdi = Nothing
    End Sub
    Private Sub csBullet_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) _
                                                            Handles csBullet.DropDownItemClicked
        Dim cmdName As Integer = 0
        ' Item names are matched case-insensitively and mapped to codes 1 to 7; a name not listed
        ' here leaves the code at 0, which is still passed on.
        Select Case e.ClickedItem.Name.ToLower
            Case "csbullet1000"
                cmdName = 1
            Case "csbullet2000"
                cmdName = 2
            Case "csbullet2100"
                cmdName = 3
            Case "csbullet2200"
                cmdName = 4
            Case "csbullet3000"
                cmdName = 5
            Case "csbullet3100"
                cmdName = 6
            Case "csbullet3200"
                cmdName = 7
        End Select
        setBulletNumberingSub(RichTextBox1, cmdName, 1)
    End Sub
    Public Sub cmDateAdd_Click(sender As Object, e As EventArgs) Handles cmDateAdd1.Click,
        cmDateAdd2.Click, cmDateAdd3.Click, cmDateAdd4.Click, cmDateAdd5.Click
        '日付挿入（複数のイベントハンドラとして呼び出される）
        RichTextBox1.SelectedText = CStr(sender.text)
    End Sub
    Public Sub cmTimeAdd_Click(sender As Object, e As EventArgs) Handles cmTimeAdd1.Click,
        cmTimeAdd2.Click, cmTimeAdd3.Click, cmTimeAdd4.Click, cmTimeAdd5.Click, cmTimeAdd6.Click
        '時間挿入（複数のイベントハンドラとして呼び出される）
        RichTextBox1.SelectedText = CStr(sender.text)
    End Sub
    Private Sub cmDelete2_Click(sender As Object, e As EventArgs) Handles cmDelete2.Click
        ' Removes the selection without touching the clipboard, unlike cmCut_Click.
        RichTextBox1.SelectedRtf = ""
    End Sub

#Region "タイマー関連"
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' An interval of 0 or less turns automatic saving off; the countdown then stays frozen and
        ' the status label is not updated.
        If autoSaveInterval > 0 Then
            ' The countdown is in milliseconds and assumes this timer ticks every 5000 ms.
            autoSaveTimer -= 5000 '5秒おきに動く
            If autoSaveTimer >= 60000 Then
                ' For autoSaveTimer 125000, clock is 125, minutes is 2 and seconds is 5, shown as
                ' 2分5秒.
                Dim clock As Short = CShort(autoSaveTimer / 1000)
                Dim minutes As Short = CShort(Int(clock / 60))
                Dim seconds As Short = clock - minutes * 60
                ssLabel2.Text = "自動保存まで" & CStr(minutes) & "分" & CStr(seconds) & "秒"
            ElseIf autoSaveTimer > 0 Then
                ' Under one minute only seconds are shown, for example 45000 becomes 自動保存まで45秒.
                ssLabel2.Text = "自動保存まで" & CStr(autoSaveTimer / 1000) & "秒"
            Else
                ' When the countdown reaches zero the editor is saved through encryptSub and the
                ' countdown restarts from the full interval, for example an interval of 3 minutes
                ' gives 180000.
                encryptSub(RichTextBox1)
                ssLabel2.Text = "自動保存が完了しました"
                autoSaveTimer = autoSaveInterval * 60 * 1000 'ミリ秒
            End If
        End If
    End Sub
#End Region
#End Region

#Region "メモ"
    Public Sub memoFolderInitDispSub()
        'メモフォルダの中身を表示
        TreeView1.Sorted = CBool(IIf(memoSort = 0, False, True)) '並び順
        TreeView1.ImageList = ImageList2
        ' The whole tree is rebuilt from disk on each call, so node selection and expansion state
        ' are lost and must be restored afterwards, as allNodeRecursiveSub2 and
        ' allNodeRecursiveSub3 do.
        TreeView1.Nodes.Clear()

        Dim tnFolder As New TreeNode
        tnFolder.ImageIndex = FolderIcon_Close '0
        tnFolder.SelectedImageIndex = FolderIcon_Close '0
        ' GetFullPath relies on this four-character root text: it cuts the first four characters
        ' of FullPath so that the rest lines up under memoFolderPath.
        tnFolder.Text = "徒然メモ"
        tnFolder.Tag = "Fold"
        TreeView1.Nodes.Add(tnFolder)
        TreeViewSub(tnFolder, memoFolderPath)

        'フォルダ選択開閉
        If memoExpand = 1 Then
            tnFolder.ExpandAll()
        Else
            tnFolder.Expand()
        End If
    End Sub
    ''' <summary>
    ''' Depth-first walk of the memo folder: files of a folder are added before its subfolders, each
    ''' file shown without its extension and tagged "File", each folder tagged "Fold" and then
    ''' filled recursively.
    ''' </summary>
    Private Sub TreeViewSub(ByRef nd As TreeNode, ByRef fPath As String)
        '対象フォルダ直下ファイルを探す
        Dim fileName() As String = Directory.GetFiles(fPath)
        For Each fName As String In fileName
            Dim tnFile As New TreeNode
            tnFile.ImageIndex = MemoIcon_Normal '2
            tnFile.SelectedImageIndex = MemoIcon_Normal '2
            tnFile.Text = Path.GetFileNameWithoutExtension(fName)
            tnFile.Tag = "File"
            nd.Nodes.Add(tnFile)
        Next fName

        '対象フォルダ直下フォルダを探す
        Dim directoryName() As String = Directory.GetDirectories(fPath)
        For Each dName As String In directoryName
            Dim tnFolder As New TreeNode
            tnFolder.ImageIndex = FolderIcon_Close '0
            tnFolder.SelectedImageIndex = FolderIcon_Close '0
            tnFolder.Text = Path.GetFileName(dName)
            tnFolder.Tag = "Fold"
            nd.Nodes.Add(tnFolder)
            TreeViewSub(tnFolder, dName) 'サブルーチン再帰処理
        Next dName
    End Sub
    ''' <summary>
    ''' Returns True when the name is rejected, after telling the user why, and False when it may be
    ''' used: leading space, invalid file-name characters, purely numeric names, and an existing
    ''' folder (para 1) or file (para 2) at pathName all fail.
    ''' </summary>
    Private Function memoNameCheckSub(ByRef para As Short, ByRef fName As String, ByRef pathName As String) As Boolean
        memoNameCheckSub = False
        Dim invalid As Char() = IO.Path.GetInvalidFileNameChars() '"\\/:*?""<>|"

        If Strings.Left(fName, 1) = " " Then
            MsgBox("名前に誤った文字が含まれています", MsgBoxStyle.OkOnly, "徒然メモ")
            Return True
        End If
        '名前に禁止文字が含まれていないかチェック
        If fName.IndexOfAny(invalid) <> -1 Then
            MsgBox("名前に不適切な文字が含まれています（\/:*?""<>|）", MsgBoxStyle.OkOnly, "徒然メモ")
            Return True
        End If
        '数字だけの名前は作れません
        If IsNumeric(fName) = True Then
            MsgBox("数字だけでは名前を構成できません", MsgBoxStyle.OkOnly, "徒然メモ")
            Return True
        End If
        Select Case para
            Case 1 'Folder
                If Directory.Exists(pathName) Then
                    MsgBox("同名のフォルダが存在します。再入力してください", MsgBoxStyle.OkOnly, "徒然メモ")
                    Return True
                End If
            Case 2 'File
                If File.Exists(pathName) Then
                    'pathNameにはtagファイル名は含まない（拡張子含む）
                    MsgBox("同名のメモが存在します。再入力してください", MsgBoxStyle.OkOnly, "徒然メモ")
                    Return True
                End If
        End Select
    End Function
    Private Function GetFullPath(para As String, nd As TreeNode) As String
        If para.ToLower = "file" Then
            ' Example: a node whose FullPath is 徒然メモ\旅行\京都 yields memoFolderPath & "\旅行\京都.dat";
            ' with para other than "file" no extension is added, giving the folder path.
            Return CStr(memoFolderPath & Mid(nd.FullPath, 5) & ".dat")
        Else
            Return CStr(memoFolderPath & Mid(nd.FullPath, 5))
        End If
    End Function
    ''' <summary>
    ''' Looks only at folders directly under folderPath on disk; with 新しいフォルダ_1 and 新しいフォルダ_3
    ''' present the result is 新しいフォルダ_4, and with none it is 新しいフォルダ_1.
    ''' </summary>
    Private Function CatNameCreateSub(folderPath As String) As String
        'メモフォルダ直下に作成した場合のカテゴリ名自動生成
        Dim MaxNumer As Integer = 0
        '現在のディレクトリから「新しいフォルダ_」で始まるフォルダ名のうち、最大の連番を求める
        For Each d As String In Directory.GetDirectories(folderPath)
            Dim name As String = Path.GetFileName(d)
            ' The prefix 新しいフォルダ_ is eight characters, so names of exactly eight characters are
            ' ignored and the rest after the prefix is read as the number.
            If name.Length > 8 Then
                If name.Substring(0, 8) = "新しいフォルダ_" Then
                    Dim tmp As Integer = CInt(name.Substring(8))
                    If MaxNumer < tmp Then MaxNumer = tmp
                End If
            End If
        Next
        '連番は一つ繰り上げます
        MaxNumer += 1
        '新しいフォルダ_xの文字列を返す
        Return ("新しいフォルダ_" & CStr(MaxNumer))
    End Function
    ''' <summary>
    ''' Same numbering as CatNameCreateSub, but it scans the File-tagged children of a tree node
    ''' rather than the disk, using the six-character prefix 新しいメモ_.
    ''' </summary>
    Private Function SheetNameCreateSub(sn As TreeNode) As String
        Dim MaxNumer As Integer = 0
        '現在のディレクトリから「新しいメモ_」で始まるファイル名のうち、最大の連番を求める
        For Each node As TreeNode In sn.Nodes
            If node.Tag = "File" Then
                Dim name As String = node.Text
                If name.Length > 6 Then
                    If name.Substring(0, 6) = "新しいメモ_" Then
                        Dim tmp As Integer = CInt(name.Substring(6))
                        If MaxNumer < tmp Then MaxNumer = tmp
                    End If
                End If
            End If
        Next
        '連番は一つ繰り上げます
        MaxNumer += 1
        '新しいメモ_xの文字列を返す
        Return ("新しいメモ_" & CStr(MaxNumer))
    End Function
    ''' <summary>
    ''' Resets every memo icon under tn to the normal image, so that a single memo can then be
    ''' marked as open.
    ''' </summary>
    Private Sub allNodeRecursiveSub(tn As TreeNode)
        'すべてのModeアイコンをもとに戻す：再帰的に全サブフォルダをトラバースする
        For Each tn2 As TreeNode In tn.Nodes
            If tn2.Tag = "Fold" Then
                'サブフォルダのデータをトラバースする
                allNodeRecursiveSub(tn2)
            Else
                'すべてのModeアイコンをもとに戻す
                tn2.ImageIndex = MemoIcon_Normal '2
                tn2.SelectedImageIndex = MemoIcon_Normal '2
            End If
        Next
    End Sub
    Private Sub allNodeRecursiveSub2(tn As TreeNode)
        '開いていたメモを探して表示する：再帰的に全サブフォルダをトラバースする
        For Each tn2 As TreeNode In tn.Nodes
            If tn2.Tag = "Fold" Then
                'サブフォルダのデータをトラバースする
                allNodeRecursiveSub2(tn2)
            Else
                ' Matches the memo whose full disk path equals memoOpenKey, marks it open, selects
                ' it and loads it through memoReadSub.
                If GetFullPath("file", tn2) = memoOpenKey Then
                    tn2.ImageIndex = MemoIcon_Open '3
                    tn2.SelectedImageIndex = MemoIcon_Open '3
                    TreeView1.SelectedNode = tn2 'クリック②
                    memoReadSub(tn2) 'クリック③
                    'カーソル位置
                    RichTextBox1.SelectionStart = CInt(IIf(memoPosition = 0, RichTextBox1.Rtf.Length, 0))
                    ssLabel1.Text = GetFullPath("file", tn2)
                    tn2.Parent.Expand()
                    '最後が配置されるので、抜ける
                    Exit For
                End If
            End If
        Next
    End Sub
    Private Sub allNodeRecursiveSub3(tn As TreeNode)
        '現在のメモを選択する：再帰的に全サブフォルダをトラバースする
        For Each tn2 As TreeNode In tn.Nodes
            If tn2.Tag = "Fold" Then
                'サブフォルダのデータをトラバースする
                allNodeRecursiveSub3(tn2)
            Else
                ' Like allNodeRecursiveSub2 but only reselects the memo at currentMemoPath and
                ' expands its parent, without reloading it or changing icons.
                If GetFullPath("file", tn2) = currentMemoPath Then
                    TreeView1.SelectedNode = tn2 'クリック②
                    tn2.Parent.Expand()
                    '最後が配置されるので、抜ける
                    Exit For
                End If
            End If
        Next
    End Sub
    Private Sub ControlInitSub()
        RichTextBox1.ContextMenuStrip = ContextMenuStrip2

        ContextMenuStrip1.Opacity = 0.95
        ContextMenuStrip2.Opacity = 0.95

        '初期化
        RichTextBox1.Clear()
        RichTextBox1.ScrollBars = RichTextBoxScrollBars.Vertical
        RichTextBox1.DetectUrls = True 'HyperLink
        RichTextBox1.ShowSelectionMargin = False 'LineCross
        RichTextBox1.EnableAutoDragDrop = True
        RichTextBox1.HideSelection = False
        RichTextBox1.SelectionBullet = False
        RichTextBox1.Font = New Font(memoFontName2, memoFontSize2)
        RichTextBox1.ForeColor = Color.Black
        RichTextBox1.ImeMode = System.Windows.Forms.ImeMode.On
        RichTextBox1.AcceptsTab = TabStopFlag

        RichTextBox1.LanguageOption = RichTextBoxLanguageOptions.UIFonts
        ' After Clear the editor is empty, so selecting everything and setting SelectionIndent
        ' makes the 5-pixel indent the default for text typed later.
        RichTextBox1.SelectAll() '行頭のスペースインデント
        RichTextBox1.SelectionIndent = 5 '新行送り揃え
        RichTextBox1.SelectionLength = 0

        ssLabel1.Text = ""  'Path
        ssLabel2.Text = ""  '自動保存
        ssLabel3.Text = ""  ' 文字数

        '元に戻す[ReDo]
        doUndoRedoSub("Clear")

        'Grid
        tsGrid.Image = IIf(GridFlag = 0, My.Resources.Grid1_16, My.Resources.Grid2_16)
        mnGrid.Image = tsGrid.Image

        'プリント
        AddHandler PrintDocument1.BeginPrint, AddressOf PrintDocument1_BeginPrint
        ' AddHandler adds another handler on each call, so this method is meant to run once; a
        ' second call would make each print event run twice.
        AddHandler PrintDocument1.PrintPage, AddressOf PrintDocument1_PrintPage

        'タスクトレイアイコン
        NotifyIcon1.Text = Me.Text
        NotifyIcon1.Icon = Me.Icon
        NotifyIcon1.ContextMenuStrip = ContextMenuStrip4
        NotifyIcon1.Visible = False
    End Sub
    Private Sub memoReadSub(nd As TreeNode)
        ' Both handlers are detached while the memo loads so that filling the editor neither flags
        ' it as modified nor repaints Panel2 at every step; they are reattached below.
        RemoveHandler RichTextBox1.TextChanged, AddressOf RichTextBox1_TextChanged
        RemoveHandler RichTextBox1.VScroll, AddressOf RichTextBox1_VScroll

        'タブのLen表示
        TabPosSetSub()

        ' The memo file is decrypted into an RTF string; an empty result is treated as a new memo
        ' and clears the editor with the default memo font.
        Dim rtf As String = Md暗号化復号化.CryptFunction(GetFullPath("file", nd))
        ' The modified flag is reset after loading, but set again when the line spacing is
        ' adjusted, because that changes the loaded RTF.
        updateMemoSw = False

        If rtf <> "" Then
            Try
                RichTextBox1.Clear()
                RichTextBox1.SelectAll() 'を追加
                RichTextBox1.SelectedRtf = rtf

                If lineSpaceAutoSet = 1 Then
                    'RTFの行間を調整する
                    RTBLineSpaceSetSub(RichTextBox1, lineSpacing)
                    updateMemoSw = True
                End If

            Catch ex As Exception
                ' A load failure is reported with the exception text, and the rest of the method
                ' still runs, so the node still becomes the current memo.
                MsgBox("メモを正常に読み込むことができません。" & ex.ToString, MsgBoxStyle.Critical, "徒然メモ")
            End Try
        Else
            '新規の場合(クリア)
            RichTextBox1.Clear()
            RichTextBox1.Font = New Font(memoFontName2, memoFontSize2)
        End If

        'DarkMode確認
        Dim darkModeClass1 As New DarkMode
        darkModeClass1.DarkMode_RichTextBox_Sub_1(DarkMode, RichTextBox1)
        AddHandler RichTextBox1.TextChanged, AddressOf RichTextBox1_TextChanged
        AddHandler RichTextBox1.VScroll, AddressOf RichTextBox1_VScroll
        ' Refresh repaints Panel2 at once, making up for the VScroll and TextChanged repaints that
        ' were skipped while the handlers were detached.
        Panel2.Refresh()

        Label1.Text = nd.Text
        Label1.Visible = True
        ' currentMemoPath is what allNodeRecursiveSub3 later uses to find this node again after
        ' the tree is rebuilt.
        currentMemoPath = GetFullPath("file", nd)

        'UndoRedoクリア
        doUndoRedoSub("Clear")
    End Sub
#End Region

End Class
End Namespace
