' Implements the main form's file-backed sheet handling. A category tree mirrors the folders under
' MyPhraseFolderNP. Sheet folders carry a "sheet_" prefix, and each holds numbered RTF files, one
' per input area. DataReadSub loads the visible page pair's files into the RichTextBox1 array, and
' DataSaveSub writes them back. The editor, list, search and preview actions all call DataSaveSub
' first, so the files match the screen. Reading marks persist in ReaderMark.txt through MarkTbl,
' and the area count comes from SheetInfo.txt. Printing joins every numbered file into
' RichTextBoxCls2 in BeginPrint and pages through it in PrintPage.
Imports System.IO
Imports System.Drawing.Printing
Imports System.Text
Namespace WelroZo.NX

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared balloon tooltip that the toolbar mouse handlers attach to ToolStrip1 as a whole, in
    ''' place of the per-item tooltips.
    ''' </summary>
    Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip

    '
    '
    '

    '*****エディター関連******************************************************************
    Private Sub doEditorSub()

        ' Builds one document from all numbered .rtf files of the current sheet and opens it with
        ' the program associated with .txt or .rtf. dBox accumulates the content and wBox receives
        ' each file in turn.
        Dim dBox As New RichTextBox
        Dim wBox As New RichTextBox
        Dim wFiles As String
        '
        DataSaveSub()
        dBox.Clear()
        ' Ordinal case-insensitive sort. Since DataSaveSub zero-pads names to three digits, this
        ' matches numeric order, e.g. 002 before 010.
        For Each wFiles In Directory.GetFiles(currentSheetPath).OrderBy(Function(p) p, StringComparer.OrdinalIgnoreCase)
            If LCase(Path.GetExtension(wFiles)) = ".rtf" Then
                If IsNumeric(Path.GetFileNameWithoutExtension(wFiles)) Then
                    '-----------
                    DataGetSub(wFiles, wBox)
                    ' Moving the caret to the end before assigning SelectedRtf appends rather than
                    ' replaces. A CRLF then separates each file's content from the next.
                    dBox.SelectionStart = Len(dBox.Text)
                    dBox.SelectionLength = 0
                    dBox.SelectedRtf = wBox.Rtf
                    dBox.SelectionStart = Len(dBox.Text)
                    dBox.SelectionLength = 0
                    dBox.SelectedText = vbCrLf
                    '-----------
                End If
            End If
        Next
        ' EditorType 0 exports plain text to a .txt file, dropping formatting; any other value
        ' keeps RTF.
        Select Case EditorType
            Case 0
                ' GetTempFileName creates an empty .tmp file. The data goes to a sibling path with
                ' the extension changed, and both paths are deleted when the editor exits.
                TempFile = Path.GetTempFileName
                DataFile = Path.ChangeExtension(TempFile, ".txt")
                dBox.SaveFile(DataFile, RichTextBoxStreamType.PlainText)
            Case Else
                TempFile = Path.GetTempFileName
                DataFile = Path.ChangeExtension(TempFile, ".rtf")
                dBox.SaveFile(DataFile, RichTextBoxStreamType.RichText)
        End Select
        dBox.Dispose()
        wBox.Dispose()
        ' Opening a document path starts whatever program the shell associates with its extension.
        pr_TextRtf = Process.Start(DataFile)
        ' Nothing when a running instance of that program takes the file; the copy then stays.
        If pr_TextRtf Is Nothing Then Exit Sub
        pr_TextRtf.EnableRaisingEvents = True
        ' SynchronizingObject makes Exited run on the form's UI thread.
        pr_TextRtf.SynchronizingObject = Me
        ' Local copies pin this launch's paths, so this handler deletes the right files even if
        ' another launch reassigns TempFile and DataFile meanwhile.
        Dim startedTemp As String = TempFile
        Dim startedData As String = DataFile
        AddHandler pr_TextRtf.Exited, Sub(s As Object, ev As EventArgs)
                                          DirectCast(s, Process).Close()
                                          File.Delete(startedTemp)
                                          File.Delete(startedData)
                                      End Sub

    End Sub

    ''' <summary>
    ''' Handler bound through the WithEvents field. It uses the current TempFile and DataFile
    ''' values, i.e. those of the most recent launch.
    ''' </summary>
    Private Sub pr_TextRtf_Exited(ByVal sender As Object, ByVal e As System.EventArgs) Handles pr_TextRtf.Exited

        pr_TextRtf.Close()
        File.Delete(TempFile)
        File.Delete(DataFile)

    End Sub

    '*****リスト&サーチ関連******************************************************************
    Private Sub doListSub()

        ' The toolbar button's Checked state doubles as a guard: while the modal list is open, a
        ' second call returns immediately.
        If tsList.Checked = True Then Exit Sub
        DataSaveSub()
        tsList.Checked = True
        Dim frm As New frmList
        frm.ShowDialog()
        frm.Dispose()
        tsList.Checked = False

    End Sub

    Private Sub doSearchSub()

        ' Saves the current areas before the modal search dialog opens; the button stays checked
        ' for the dialog's lifetime.
        DataSaveSub()
        tsSearch.Checked = True
        Dim frm As New frmSearch
        frm.ShowDialog()
        frm.Dispose()
        tsSearch.Checked = False

    End Sub

    '*****[環境設定]******************************************************************
    Private Sub doKankyoSub()

        '
        tsSettei.Checked = True
        ' Modal settings dialog; unlike list and search, nothing is saved first.
        Dim frm As New frmTool
        frm.ShowDialog()
        frm.Dispose()
        tsSettei.Checked = False

    End Sub

    '*****Treeview関連***************************************************************
    'FullPathを取得
    Private Function GetFileFullPath(ByVal nd As TreeNode) As String

        ' Maps a sheet node to its folder. Mid from 14 drops the 13-character root text
        ' 徒然MyPhrase.NX, so node path 徒然MyPhrase.NX\Cat\Memo leaves \Cat\Memo. The last segment is
        ' cut by the node text's length and re-added with the sheet_ prefix, giving
        ' MyPhraseFolderNP\Cat\sheet_Memo.
        Dim Str As String

        Str = (MyPhraseFolderNP & Mid(nd.FullPath, 14))
        GetFileFullPath = Strings.Left(Str, Len(Str) - Len(nd.Text)) & "sheet_" & nd.Text

    End Function

    Private Function GetFolderFullPath(ByVal nd As TreeNode) As String

        ' Same root stripping without the prefix, for category nodes; the root node itself maps to
        ' MyPhraseFolderNP plus an empty string.
        GetFolderFullPath = (MyPhraseFolderNP & Mid(nd.FullPath, 14))

    End Function

    'nodeのテキストチェック
    Private Function ndNameCheckSub(ByRef para As Short, ByRef fName As String, ByRef pathName As String) As Boolean

        ' Returns True after showing a message when the name is rejected, and False when it may be
        ' used. A leading space, invalid file-name characters or an all-numeric name fail. For
        ' para 1 (category) and 2 (sheet), a name also fails when pathName already exists as a
        ' folder.
        Dim EName() As Char

        EName = Path.GetInvalidFileNameChars()

        ndNameCheckSub = False
        If Strings.Left(fName, 1) = " " Then
            MsgBox("名前に誤った文字が含まれています", vbCritical, "徒然マイフレーズ")
            ndNameCheckSub = True
        ElseIf fName.IndexOfAny(EName) <> -1 Then
            MsgBox("名前に不適切な文字が含まれています（\/:*?""<>|）", vbCritical, "徒然マイフレーズ")
            ndNameCheckSub = True
        ElseIf IsNumeric(fName) Then
            MsgBox("数字だけでは名前を構成できません", vbCritical, "徒然マイフレーズ")
            ndNameCheckSub = True
        Else
            ' Any other para value skips the existence check.
            Select Case para
                Case 1
                    If Directory.Exists(pathName) Then
                        MsgBox("同名のカテゴリが存在します。再入力してください", vbCritical, "徒然マイフレーズ")
                        ndNameCheckSub = True
                    End If
                Case 2
                    If Directory.Exists(pathName) Then
                        MsgBox("同名のシートが存在します。再入力してください", vbCritical, "徒然マイフレーズ")
                        ndNameCheckSub = True
                    End If
            End Select
        End If

    End Function

    '新しいカテゴリー名を作成"
    Private Function CatNameCreateSub(ByVal folderPath As String) As String

        Dim dirs As String()
        Dim d As String, f As String
        Dim n As Integer, maxCount As Integer

        ' Scans sibling folders named 新しいカテゴリ_n (an 8-character prefix) and returns one past the
        ' highest n. With _1 and _3 present the result is 新しいカテゴリ_4; with none it is _1.
        maxCount = 0
        dirs = Directory.GetDirectories(folderPath)
        For Each d In dirs
            f = Path.GetFileName(d)
            If f.Length > 8 Then
                If f.Substring(0, 8) = "新しいカテゴリ_" Then
                    ' CInt needs the text after the prefix to be numeric.
                    n = CInt(f.Substring(8))
                    If maxCount < n Then
                        maxCount = n
                    End If
                End If
            End If
        Next d
        maxCount += 1
        CatNameCreateSub = "新しいカテゴリ_" & maxCount

    End Function

    '新しいシート名を作成"
    Private Function SheetNameCreateSub(ByVal folderPath As String) As String

        Dim dirs As String()
        Dim d As String, f As String
        Dim n As Integer, maxCount As Integer

        ' Same scheme for sheets: it matches the 13-character on-disk prefix sheet_新しいシート_ but
        ' returns the name without sheet_, as the tree shows it.
        maxCount = 0
        dirs = Directory.GetDirectories(folderPath)
        For Each d In dirs
            f = Path.GetFileName(d)
            If f.Length > 13 Then
                If f.Substring(0, 13) = "sheet_新しいシート_" Then
                    n = CInt(f.Substring(13))
                    If maxCount < n Then
                        maxCount = n
                    End If
                End If
            End If
        Next d
        maxCount += 1
        SheetNameCreateSub = "新しいシート_" & maxCount

    End Function

    '初期化処理
    Private Sub TreeviewInitSub(ByVal sakiPath As String)

        ' Rebuilds the whole tree from disk. tarNode is cleared first, and TreeViewSub sets it
        ' only if some folder path equals sakiPath.
        tarNode = Nothing
        TreeView1.ImageList = ImageList1
        TreeView1.Nodes.Clear()
        'Declare
        Dim FolderNode As New TreeNode
        '
        FolderNode.ImageIndex = FolderIcon_Close
        FolderNode.SelectedImageIndex = FolderIcon_Close
        ' GetFileFullPath and GetFolderFullPath skip exactly this text's 13 characters, so it must
        ' stay in step with them.
        FolderNode.Text = "徒然MyPhrase.NX"
        FolderNode.Tag = "Fold"
        TreeView1.Nodes.Add(FolderNode)
        TreeViewSub(FolderNode, MyPhraseFolderNP, sakiPath)
        FolderNode.Expand()

    End Sub

    '再帰処理
    Private Sub TreeViewSub(ByRef nd As TreeNode, ByRef fPath As String, ByVal sakiPath As String)

        Dim di As String
        Dim fName As String
        Dim wstr() As String
        '
        If Not nd Is Nothing Then
            ' Exact string comparison, so sakiPath must match the path as built from
            ' MyPhraseFolderNP and GetDirectories.
            If fPath = sakiPath Then
                tarNode = nd
            End If
        End If
        ' Sorted case-insensitively so the tree order does not depend on the file system's
        ' enumeration order.
        wstr = Directory.GetDirectories(fPath).OrderBy(Function(p) p, StringComparer.OrdinalIgnoreCase).ToArray()
        For Each di In wstr
            fName = Path.GetFileName(di)
            ' Folders starting with sheet_ become leaf sheet nodes showing the name after the
            ' prefix and are not descended into. All other folders become category nodes and are
            ' recursed.
            If Strings.Left(fName, 6) = "sheet_" Then
                Dim childNode As New TreeNode
                childNode.ImageIndex = SheetIcon_Normal
                childNode.SelectedImageIndex = SheetIcon_Normal
                childNode.Text = Mid(fName, 7)
                childNode.Tag = "File"
                nd.Nodes.Add(childNode)
            Else
                Dim childNode As New TreeNode
                childNode.ImageIndex = FolderIcon_Close
                childNode.SelectedImageIndex = FolderIcon_Close
                childNode.Text = fName
                childNode.Tag = "Fold"
                nd.Nodes.Add(childNode)
                TreeViewSub(childNode, di, sakiPath)
            End If
        Next

    End Sub

    'ノードの装飾初期化"
    Private Sub allNodeRecursiveSub(ByVal tn As TreeNode)

        Dim nd As TreeNode

        For Each nd In tn.Nodes
            ' Tag tells categories (Fold) from sheets (File); only sheets get their icon reset to
            ' normal.
            If nd.Tag = "Fold" Then
                allNodeRecursiveSub(nd)
            Else
                nd.ImageIndex = SheetIcon_Normal
                nd.SelectedImageIndex = SheetIcon_Normal
            End If
        Next nd

    End Sub

    Private Sub allNodeRecursiveSub2(ByVal tn As TreeNode, ByVal TrueFalse As Boolean)

        Dim nd As TreeNode

        For Each nd In tn.Nodes
            If nd.Tag = "Fold" Then
                allNodeRecursiveSub2(nd, TrueFalse)
            Else
                ' Marks the sheet whose folder equals phraseOpenKey. With TrueFalse set, it also
                ' selects that sheet, loads its pages and expands its parent.
                If GetFileFullPath(nd) = phraseOpenKey Then
                    nd.ImageIndex = SheetIcon_FirstOpen
                    nd.SelectedImageIndex = SheetIcon_FirstOpen
                    If TrueFalse = True Then
                        TreeView1.SelectedNode = (nd)
                        DataReadSub()
                        nd.Parent.Expand()
                    End If
                    ' Exit Sub leaves only the current level; enclosing recursion levels continue
                    ' their own loops.
                    Exit Sub
                End If
            End If
        Next nd
        ' Reached only when this level finds no match.
        TreeView1.Focus()

    End Sub

    Private Sub allNodeRecursiveSub3(ByVal tn As TreeNode)

        Dim nd As TreeNode

        For Each nd In tn.Nodes
            If nd.Tag = "Fold" Then
                allNodeRecursiveSub3(nd)
            Else
                ' Same search against LinkPath, always selecting and loading the match.
                If GetFileFullPath(nd) = LinkPath Then
                    TreeView1.SelectedNode = (nd)
                    DataReadSub()
                    nd.Parent.Expand()
                    Exit Sub
                End If
            End If
        Next nd
        TreeView1.Focus()

    End Sub

    '*****展開関連"******************************************************************
    Public Sub MarkSaveSub()

        Dim wPath As String
        Dim outFile As System.IO.StreamWriter
        Dim ctr As Integer
        '
        If currentSheetPath <> "" Then
            ' Writes one line per nonzero entry as index/value in code page 932, e.g.
            ' MarkTbl(12)=1 gives 12/1. If no line is written, the empty file is removed.
            wPath = currentSheetPath & "\" & "ReaderMark.txt"
            outFile = New StreamWriter(wPath, False, Encoding.GetEncoding(932))
            For ctr = 0 To MarkTbl.GetUpperBound(0)
                If MarkTbl(ctr) > 0 Then
                    outFile.WriteLine(ctr & "/" & MarkTbl(ctr))
                End If
            Next
            outFile.Close()
            Dim fInfo As New System.IO.FileInfo(wPath)
            If fInfo.Length = 0 Then File.Delete(wPath)
        End If

    End Sub

    Public Sub DataSaveSub()

        Dim wPath As String
        Dim start As Integer, backNum As Integer

        If currentSheetPath <> "" Then
            Using xBox As New RichTextBox
                ' First file number of the visible page pair. With AreaCtr 10, currentPage 0 gives
                ' 0 and currentPage 2 gives 10. Area i then maps to backNum+i zero-padded to three
                ' digits, e.g. 012.rtf.
                backNum = CInt(currentPage / 2) * AreaCtr
                For start = 0 To AreaCtr - 1
                    wPath = currentSheetPath & "\" & Strings.Right("000" & backNum + start, 3) & ".rtf"
                    If RichTextBox1(start).Text.Length > 0 Then
                        ' The text is copied into xBox, so the dark-mode call works on the copy
                        ' rather than the on-screen box before saving.
                        xBox.Rtf = RichTextBox1(start).Rtf
                        Dim Dark As New LorraRia.DarkMode
                        Dark.DarkMode_RichTextBox_Sub_2(DarkMode, xBox)
                        xBox.SaveFile(wPath, System.Windows.Forms.RichTextBoxStreamType.RichText)
                        ' The mark is only recorded in MarkTbl here; MarkSaveSub writes it to disk
                        ' separately.
                        MarkTbl(backNum + start) = IIf(mLabel1(start).Visible = True, 1, 0)
                    Else
                        ' Empty areas have their file removed and their mark cleared. A failed
                        ' delete is ignored and leaves the mark as it was.
                        Try
                            File.Delete(wPath)
                            MarkTbl(backNum + start) = 0
                        Catch ex As Exception
                        End Try
                    End If
                Next
            End Using
        End If

    End Sub

    Public Sub MarkReadSub()

        Dim inFile As System.IO.StreamReader
        Dim wStr As String
        Dim wCh() As String, wLct As Integer, wDec As Integer
        '
        Array.Clear(MarkTbl, 0, MarkTbl.GetUpperBound(0))
        ' Each line is index/value as MarkSaveSub writes it. Indexes past the table are dropped,
        ' and any read, parse or CByte range error silently ends loading, keeping the entries read
        ' so far.
        Try
            If File.Exists(currentSheetPath & "\ReaderMark.txt") Then
                inFile = New StreamReader(currentSheetPath & "\ReaderMark.txt", Encoding.GetEncoding(932))
                Do While inFile.Peek > -1
                    wStr = inFile.ReadLine()
                    wCh = Split(wStr, "/")
                    wLct = CInt(wCh(0))
                    wDec = CInt(wCh(1))
                    If wLct <= MarkTbl.GetUpperBound(0) Then
                        MarkTbl(wLct) = CByte(wDec)
                    End If
                Loop
                inFile.Close()
            End If
        Catch ex As Exception
        End Try

    End Sub

    Public Sub DataReadSub()

        Dim Myd As String
        Dim inFile As System.IO.StreamReader
        Dim wStr As String
        Dim wCh() As String
        Dim i As Integer, backNum As Integer, start As Integer

        ' -1 means "not found in SheetInfo.txt". The fallback is the stored AreaCtr setting, or 10
        ' when that setting is absent or 0.
        AreaCtr = -1
        Myd = currentSheetPath & "\SheetInfo.txt"
        If File.Exists(Myd) Then
            inFile = New StreamReader(Myd, Encoding.GetEncoding("Shift_jis"))
            Do While inFile.Peek > -1
                wStr = inFile.ReadLine()
                wCh = Split(wStr, "/")
                ' Only the 入力域数 key is used; other key/value lines are skipped.
                Select Case wCh(0)
                    Case "入力域数"
                        AreaCtr = CInt(wCh(1))
                End Select
            Loop
            inFile.Close()
        End If
        If AreaCtr = -1 Then
            AreaCtr = CInt(GetSetting("WelroZo.NP", "Startup", "AreaCtr", "0"))
            If AreaCtr = 0 Then AreaCtr = 10
        End If
        ' All boxes and labels are hidden first; then only the first AreaCtr are filled and shown.
        ' Border1 shows AreaCtr + 2 borders, e.g. 12 for 10 areas.
        For i = 0 To RichTextBox1.GetUpperBound(0)
            RichTextBox1(i).Visible = False
        Next
        For i = 0 To Border1.GetUpperBound(0)
            Border1(i).Visible = IIf(i <= AreaCtr + 1, True, False)
        Next
        For i = 0 To mLabel1.GetUpperBound(0)
            mLabel1(i).Visible = False
        Next
        ' Same file numbering as DataSaveSub, so a save and a load of one page pair touch the same
        ' files.
        backNum = CInt(currentPage / 2) * AreaCtr
        For start = 0 To AreaCtr - 1
            DataGetSub(currentSheetPath & "\" & Strings.Right("000" & backNum + start, 3) & ".rtf", RichTextBox1(start))
            ' When the loaded text ends in a line feed, that last character is deleted and
            ' re-added with AppendText.
            If RichTextBox1(start).Text.EndsWith(vbLf) Then
                RichTextBox1(start).Select(RichTextBox1(start).TextLength - 1, 1)
                RichTextBox1(start).SelectedText = ""
                RichTextBox1(start).AppendText(vbLf)
            End If
            Dim Dark As New LorraRia.DarkMode
            Dark.DarkMode_RichTextBox_Sub_1(DarkMode, RichTextBox1(start))
            ' The mark label reflects whatever MarkTbl holds for this file number.
            mLabel1(start).Visible = IIf(MarkTbl(backNum + start) > 0, True, False)
        Next
        For i = 0 To AreaCtr - 1
            RichTextBox1(i).Visible = True
            RichTextBox1(i).Select(0, 0)
        Next
        ' Labels show the pair's 1-based page numbers, e.g. 3 and 4 for currentPage 2.
        Label10.Text = currentPage + 1
        Label11.Text = currentPage + 2
        ssLabel1.Text = currentSheetPath
        For i = 0 To AreaCtr - 1
            'アンドゥ用のテキスト履歴をクリア
            RichTextBox1(i).ClearUndo()
        Next
        RichTextBox1(0).Focus()
        '
        PicBack.Visible = IIf(currentPage = 0, False, True)
        ' Back is hidden on the first page, and Next is hidden once currentPage reaches 50.
        PicNext.Visible = IIf(currentPage < 50, True, False)

    End Sub

    '*****その他関連"******************************************************************
    Private Sub formPosSub(ByRef para As Integer)

        ' para 1 restores the bounds from stored settings, defaulting to 100,100 and the current
        ' size. para 2 stores them, but only in the Normal state, so maximized or minimized bounds
        ' are not kept.
        Select Case para
            Case 1
                Me.Left = CInt(GetSetting("WelroZo.NP", "Startup", "Left", "100"))
                Me.Top = CInt(GetSetting("WelroZo.NP", "Startup", "Top", "100"))
                Me.Width = CInt(GetSetting("WelroZo.NP", "Startup", "Width", CStr(Me.Width)))
                Me.Height = CInt(GetSetting("WelroZo.NP", "Startup", "Height", CStr(Me.Height)))
            Case 2
                If Me.WindowState = FormWindowState.Normal Then
                    SaveSetting("WelroZo.NP", "Startup", "Left", Me.Left.ToString)
                    SaveSetting("WelroZo.NP", "Startup", "Top", Me.Top.ToString)
                    SaveSetting("WelroZo.NP", "Startup", "Width", Me.Width.ToString)
                    SaveSetting("WelroZo.NP", "Startup", "Height", Me.Height.ToString)
                End If
        End Select

    End Sub

    Public Sub EnableChangeSub(ByVal TrueFalse As Boolean)

        Dim start As Integer

        tsPreview.Enabled = TrueFalse
        tsPageSet.Enabled = TrueFalse
        tsList.Enabled = TrueFalse
        tsEditor.Enabled = TrueFalse
        ' Border1 is indexed by RichTextBox1's bound. AreaCtr and AreaCtr+1 are then set again,
        ' covering the two extra borders that DataReadSub shows.
        For start = 0 To RichTextBox1.GetUpperBound(0)
            RichTextBox1(start).Visible = TrueFalse
            Border1(start).Visible = TrueFalse
        Next
        Border1(AreaCtr).Visible = TrueFalse
        Border1(AreaCtr + 1).Visible = TrueFalse
        Label10.Visible = TrueFalse
        Label11.Visible = TrueFalse

    End Sub

    Public Function ItemMaxGetFunction() As Integer

        Dim intItem As Integer
        Dim dbFiles As String

        ' Highest number among the sheet's numbered .rtf files, e.g. 007.rtf gives 7; -1 when
        ' there are none.
        ItemMaxGetFunction = -1
        For Each dbFiles In Directory.GetFiles(currentSheetPath)
            If LCase(Path.GetExtension(dbFiles)) = ".rtf" Then
                If IsNumeric(Path.GetFileNameWithoutExtension(dbFiles)) Then
                    intItem = CInt(Path.GetFileNameWithoutExtension(dbFiles))
                    If ItemMaxGetFunction < intItem Then
                        ItemMaxGetFunction = intItem
                    End If
                End If
            End If
        Next

    End Function

    Public Sub ItemMaxDispSub()

        Dim intItem As Integer

        intItem = ItemMaxGetFunction()
        ' Shows the highest number plus one, so a highest file of 007.rtf reads 8.
        ssLabel2.Text = IIf(intItem >= 0, "最大Item番号=" & CStr(intItem + 1), "Item無し")

    End Sub

    Private Sub InsertImageIntoRtb(rtb As RichTextBox, sourceImg As Image, width As Integer)

        Dim dispImg As Image = sourceImg
        ' Wider images are scaled to width with the aspect ratio kept, so 800×600 into 400 becomes
        ' 400×300; narrower images are inserted unchanged.
        If dispImg.Width > width Then
            Dim newWidth As Integer = width
            Dim newHeight As Integer = CInt(dispImg.Height * (width / dispImg.Width))
            dispImg = New Bitmap(dispImg, newWidth, newHeight)
        End If
        ' Insertion goes through the clipboard, so its previous content is replaced. A CRLF is put
        ' before and after the pasted image.
        System.Windows.Forms.Clipboard.SetDataObject(dispImg)
        rtb.SelectionLength = 0
        rtb.SelectedText = vbCrLf
        rtb.Paste()
        rtb.SelectionLength = 0
        rtb.SelectedText = vbCrLf

    End Sub

    Private Sub PrintControlSub(ByVal Action As String)

        ' preview saves first so it shows what is on screen; pageset does not touch the data.
        Select Case Action
            Case "preview"
                tsPreview.Checked = True
                DataSaveSub()
                doPreviewSub("Main")
                tsPreview.Checked = False
            Case "pageset"
                tsPageSet.Checked = True
                doPageSetSub("Main")
                tsPageSet.Checked = False
        End Select

    End Sub

    Private Sub PrintDocument1_BeginPrint(sender As Object, e As PrintEventArgs)

        Dim wFiles As String

        Using dBox As New RichTextBox
            ' Resets the print cursor and page counter. It then joins every numbered file, in
            ' sorted order, into RichTextBoxCls2, each followed by a CRLF as in doEditorSub.
            printPosition = 0
            pageCtr = 0
            RichTextBoxCls2 = New System.Users.RichTextBoxCls2
            RichTextBoxCls2.Clear()
            For Each wFiles In Directory.GetFiles(currentSheetPath).OrderBy(Function(p) p, StringComparer.OrdinalIgnoreCase)
                If LCase(Path.GetExtension(wFiles)) = ".rtf" Then
                    If IsNumeric(Path.GetFileNameWithoutExtension(wFiles)) Then
                        DataGetSub(wFiles, dBox)
                        RichTextBoxCls2.SelectionStart = Len(RichTextBoxCls2.Text)
                        RichTextBoxCls2.SelectionLength = 0
                        RichTextBoxCls2.SelectedRtf = dBox.Rtf
                        RichTextBoxCls2.SelectionStart = Len(RichTextBoxCls2.Text)
                        RichTextBoxCls2.SelectionLength = 0
                        RichTextBoxCls2.SelectedText = vbCrLf
                    End If
                End If
            Next
        End Using

    End Sub

    Private Sub PrintDocument1_PrintPage(sender As Object, e As PrintPageEventArgs)

        ' Each page prints from printPosition to the end of the text. Print returns the next
        ' unprinted character position, and pages continue while that is below TextLength.
        pageCtr = pageCtr + 1
        RichTextBoxCls2.FromCharPos = CStr(printPosition)
        RichTextBoxCls2.ToCharPos = CStr(RichTextBoxCls2.TextLength)
        ' Header is the selected node's text.
        RichTextBoxCls2.Header = TreeView1.SelectedNode.Text
        RichTextBoxCls2.Footer = "徒然MyPhrase.NX"
        RichTextBoxCls2.PageYesNo = True
        RichTextBoxCls2.PageNumber = pageCtr
        RichTextBoxCls2.BorberType = 3
        RichTextBoxCls2.TodayYesNo = False
        printPosition = RichTextBoxCls2.Print(e)
        e.HasMorePages = IIf(printPosition < RichTextBoxCls2.TextLength, True, False)

    End Sub

    ''' <summary>
    ''' Disposes the object that BeginPrint created for this print job.
    ''' </summary>
    Private Sub PrintDocument1_EndPrint(sender As Object, e As PrintEventArgs)

        'Dispose用メソッドコール
        RichTextBoxCls2.Dispose()

    End Sub

    Private Sub ToolStrip1_MouseEnter_ToolTip(ByVal sender As Object, ByVal e As EventArgs) _
        Handles tsExit.MouseEnter, tsPreview.MouseEnter, tsPageSet.MouseEnter, _
                tsList.MouseEnter, tsSearch.MouseEnter, tsEditor.MouseEnter, _
                tsSettei.MouseEnter, tsHelp.MouseEnter

        ' Turns item tooltips off and shows the sender's ToolTipText, read by late binding, as a
        ' balloon on the whole ToolStrip for 5 seconds.
        ToolStrip1.ShowItemToolTips = False
        '表示時間を5秒にする
        ToolTip1.AutoPopDelay = 5000
        '吹き出しにする
        ToolTip1.IsBalloon = True
        'ToolTipを表示する
        ToolTip1.SetToolTip(ToolStrip1, sender.tooltiptext)

    End Sub

    Private Sub ToolStrip1_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) _
       Handles ToolStrip1.MouseMove

        ' Moving the mouse off the buttons restores the normal item tooltips and clears the balloon text.
        If Not TypeOf ToolStrip1.GetItemAt(e.Location) Is ToolStripButton Then
            ToolStrip1.ShowItemToolTips = True
            ToolTip1.SetToolTip(ToolStrip1, "")
        End If

    End Sub

    Private Sub ToolTip1_Popup(ByVal sender As Object, ByVal e As PopupEventArgs) _
            Handles ToolTip1.Popup

        ' Every popup gets a fixed size of 500×50.
        e.ToolTipSize = New Drawing.Size(500, 50)

    End Sub

End Class
End Namespace
