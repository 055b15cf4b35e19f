' Handles Form1's printing, undo/redo, whitespace marks, tab stops and text or image insertion
' around RichTextBox1. Printing copies RichTextBox1's RTF into a new RichTextBoxCls2 in
' BeginPrint, prints it page by page through the shared printPosition and pageCtr, and disposes it
' in EndPrint, so those three handlers must run in that order. Toolbar items hold the enabled
' state, and the matching menu items are copied from them after each change. The word, face-mark
' and icon drop-downs rebuild their items each time they open and insert the chosen entry into the
' box that getRtbActiveCtl returns.
Imports System.ComponentModel
Imports System.IO
Imports System.Users
Imports System.Xml
Namespace SyviLia.NX


Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows or hides the editor area and its pictures, and turns the preview, page setup, undo,
    ''' redo, grid and editor commands on or off together; the menu items then read back the toolbar
    ''' values so both stay in the same state.
    ''' </summary>
    Private Sub EnableChangeSub(TrueFalse As Boolean)
        RichTextBox1.Visible = TrueFalse
        Label1.Visible = TrueFalse
        Label2.Visible = TrueFalse
        Label3.Visible = TrueFalse
        PictureBox1.Visible = TrueFalse
        Picture6.Visible = TrueFalse
        Picture7.Visible = TrueFalse

        tsPreview.Enabled = TrueFalse
        tsPageSet.Enabled = TrueFalse

        tsUndo.Enabled = TrueFalse
        tsRedo.Enabled = TrueFalse
        tsGrid.Enabled = TrueFalse
        tsEditor.Enabled = TrueFalse

        mnPreview.Enabled = tsPreview.Enabled
        mnPageSet.Enabled = tsPageSet.Enabled

        mnUndo.Enabled = tsUndo.Enabled
        mnRedo.Enabled = tsRedo.Enabled
        mnGrid.Enabled = tsGrid.Enabled
        mnEditor.Enabled = tsEditor.Enabled

    End Sub

    ''' <summary>
    ''' Accepts "clear", "undo" or "redo" in any letter case, because the value is lowered first;
    ''' any other string does nothing.
    ''' </summary>
    Public Sub doUndoRedoSub(ByVal UndoRedo As String)
        Select Case UndoRedo.ToLower()
            Case "clear"
                ' After the undo buffer is cleared nothing can be undone or redone, so both
                ' commands are turned off without asking the control.
                RichTextBox1.ClearUndo()
                tsUndo.Enabled = False
                tsRedo.Enabled = False
                mnUndo.Enabled = tsUndo.Enabled
                mnRedo.Enabled = tsRedo.Enabled

            Case "undo"
                RichTextBox1.Undo()
                ' After the step the buttons follow the control's CanUndo and CanRedo; for
                ' example, undoing the only recorded change leaves Undo off and Redo on.
                tsUndo.Enabled = IIf(RichTextBox1.CanUndo = True, True, False)
                tsRedo.Enabled = IIf(RichTextBox1.CanRedo = True, True, False)
                mnUndo.Enabled = tsUndo.Enabled
                mnRedo.Enabled = tsRedo.Enabled

            Case "redo"
                RichTextBox1.Redo()
                tsUndo.Enabled = IIf(RichTextBox1.CanUndo = True, True, False)
                tsRedo.Enabled = IIf(RichTextBox1.CanRedo = True, True, False)
                mnUndo.Enabled = tsUndo.Enabled
                mnRedo.Enabled = tsRedo.Enabled

        End Select

    End Sub

    ''' <summary>
    ''' Shows PrintDocument1 in a modal preview whose pages come from the BeginPrint, PrintPage and
    ''' EndPrint handlers; an exception from them or from the dialog is shown in a message box
    ''' instead of being passed on.
    ''' </summary>
    Private Sub doPreviewSub()
        '印刷プレビューの表示
        Using pv = New PrintPreviewDialog()
            'PrintPreviewDialogクラスのインスタンスを作成
            Try
                pv.Document = PrintDocument1 'PrintDocumentを指定
                pv.StartPosition = FormStartPosition.CenterScreen 'プレビュー画面を中央に表示
                ' The size is half the primary screen width by 80 percent of its height, so a
                ' 1920x1080 screen gives 960x864; the Double products are converted to Integer for
                ' Size.
                pv.Size = New System.Drawing.Size(Screen.PrimaryScreen.Bounds.Width * 0.5,
                                                  Screen.PrimaryScreen.Bounds.Height * 0.8)
                pv.ShowDialog() 'プレビュー画面を表示する
            Catch ex As Exception
                MsgBox("プレビュー中に異常が発生しました。" & ex.ToString,
                              MsgBoxStyle.Critical, "徒然メモ")
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Opens a page setup dialog bound to PrintDocument1. On OK it rescales the margins in metric
    ''' regions and saves the settings through Print_RegistrySub("Save"); Cancel changes nothing.
    ''' </summary>
    Private Sub doPageSetSub()
        'プリンターのページ設定ダイアログの表示
        Using setup = New PageSetupDialog()
            Try
                setup.PageSettings = New System.Drawing.Printing.PageSettings()
                '　Printdocumentオブジェクトを指定
                setup.Document = PrintDocument1
                '余白を指定できるようにする
                setup.AllowMargins = True
                '用紙の向きを指定できるようにする
                setup.AllowOrientation = True
                '用紙を指定できるようにする
                setup.AllowPaper = True
                '使用するプリンタを指定できるようにする
                setup.AllowPrinter = True
                'ヘルプボタンを表示する
                setup.ShowHelp = True
                'ページ設定ダイアログを表示する
                If setup.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    '現在の地域を取得する
                    If System.Globalization.RegionInfo.CurrentRegion.IsMetric = True Then
                        'メートル法を使用している地域では、
                        '余白をミリメートルからインチに切り替える
                        setup.PageSettings.Margins.Top =
                          CInt(Math.Round((setup.PageSettings.Margins.Top * 2.54 / 10))) * 10
                        ' Every margin gets the same rounding as Top: value * 2.54 / 10, rounded
                        ' to a whole number, then times 10. For example, 100 becomes 25.4, rounds
                        ' to 25 and is stored as 250, so each result is a multiple of 10.
                        setup.PageSettings.Margins.Bottom =
                          CInt(Math.Round((setup.PageSettings.Margins.Bottom * 2.54 / 10))) * 10
                        setup.PageSettings.Margins.Left =
                          CInt(Math.Round((setup.PageSettings.Margins.Left * 2.54 / 10))) * 10
                        setup.PageSettings.Margins.Right =
                          CInt(Math.Round((setup.PageSettings.Margins.Right * 2.54 / 10))) * 10
                    End If
                    ' This runs only after OK, so the saved settings hold the accepted margins,
                    ' rescaled in metric regions.
                    Print_RegistrySub("Save")

                End If

            Catch ex As Exception
                MsgBox("プリンタ設定中に異常が発生しました。" & ex.ToString,
                              MsgBoxStyle.Critical, "徒然メモ")
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Runs once per print job before any page: it rewinds printPosition and pageCtr and builds a
    ''' new RichTextBoxCls2 with the editor's content, which PrintPage reads and EndPrint disposes.
    ''' </summary>
    Private Sub PrintDocument1_BeginPrint(ByVal sender As System.Object,
                              ByVal e As System.Drawing.Printing.PrintEventArgs)
        '印刷開始時

        '印刷開始位置
        printPosition = 0
        'ページカウンタを初期化
        pageCtr = 0

        RichTextBoxCls2 = New RichTextBoxCls2

        'エディタの現在のフォントと異なるフォントを使うとフォントへのRTF制御文字がそのまま
        '表示されてしまうというバグのため、なんとか対応

        With RichTextBoxCls2
            ' With an empty selection at index 0, setting SelectedRtf puts the whole formatted
            ' content of RichTextBox1 into the new empty control and replaces nothing.
            .SelectionStart = 0
            .SelectionLength = 0
            .SelectedRtf = RichTextBox1.Rtf

        End With

        ' The copy goes through the dark mode routine with the current DarkMode flag before any
        ' page is printed.
        Call New LorraRia.DarkMode().DarkMode_RichTextBox_Sub_2(DarkMode, RichTextBoxCls2)
    End Sub

    ''' <summary>
    ''' Called for each page: prints from printPosition to the end of the text and keeps the point
    ''' where the next page must start.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As System.Object,
            ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        '印刷ページ印

        '印刷するページカウンタを1増やす
        pageCtr += 1

        '印刷
        RichTextBoxCls2.FromCharPos = printPosition
        RichTextBoxCls2.ToCharPos = RichTextBoxCls2.TextLength
        ' The header is the text of the selected tree node, so a node must be selected while
        ' printing; with none, SelectedNode is Nothing and this line throws.
        RichTextBoxCls2.Header = TreeView1.SelectedNode.Text
        RichTextBoxCls2.Footer = "徒然メモ"
        RichTextBoxCls2.PageYesNo = True
        ' pageCtr was just incremented, so the first page prints number 1.
        RichTextBoxCls2.PageNumber = pageCtr
        RichTextBoxCls2.BorberType = 3
        RichTextBoxCls2.TodayYesNo = False
        ' The returned index becomes the start of the next page, for example 0 in and 1800 out;
        ' the job asks for more pages while that index is below TextLength.
        printPosition = RichTextBoxCls2.Print(e)

        '印刷データがまだ存在するならHasMorePagesをTrueに、   　　　
        '存在しないならFalseに
        e.HasMorePages = IIf(printPosition < RichTextBoxCls2.TextLength, True, False)

    End Sub

    ''' <summary>
    ''' Disposing the copy here pairs with its creation in BeginPrint; the next job builds a new
    ''' one.
    ''' </summary>
    Private Sub PrintDocument1_EndPrint(ByVal sender As System.Object,
            ByVal e As System.Drawing.Printing.PrintEventArgs)
        '印刷終了時

        'リソースを解放する
        RichTextBoxCls2.Dispose()
    End Sub

    '*******************************************************************************
    '   RichTextBox の表示域の制御文字を描画する
    '
    '   対象は、スペース・改行・タブ。
    '
    '   [使用例]
    '   ControlCharacterDrawSub()
    '
    '   [戻り値] なし
    '*******************************************************************************
    Private Sub ControlCharacterDrawSub()
        Dim ccTxt As String       '描画する制御文字
        Dim rtbGra As Graphics    'RTBへの描画体
        Dim i As Integer          '制御文字用インデックス
        Dim DrawText As String
        ' ES and EE hold the indexes of the first and last characters visible in RichTextBox1.
        Dim ES As Integer
        Dim EE As Integer

        '描画フラグがONになっていなければ何もしない
        If memoCtrlChar = False Then Exit Sub

        '各種オブジェクトの取得
        rtbGra = RichTextBox1.CreateGraphics() 'RTBのグラフィック

        ' Returns before creating any Graphics when memoCtrlChar is off. The marks are painted
        ' over the control's surface, not stored in the text, and only characters from ES to EE
        ' are checked.
        Try

            '表示域の先頭の文字のインデックス
            ES = RichTextBox1.GetCharIndexFromPosition(New Point(0, 0))

            '表示域の末尾の文字のインデックス
            EE = RichTextBox1.GetCharIndexFromPosition(New Point(RichTextBox1.ClientSize.Width - 1, RichTextBox1.ClientSize.Height - 1))
            ' Below the text Windows gives the last character, Mono the index after it.
            EE = Math.Min(EE, RichTextBox1.TextLength - 1)

            ' DrawText stays empty when EE is 0 or less, as for an empty box where the Min above
            ' gives -1; then only the end mark is drawn, at ES. Otherwise ES 120 and EE 459 take
            ' 340 characters.
            DrawText = ""

            'インデックスが正なら表示域の文字数分を取り出す
            If EE > 0 Then

                '表示域の文字を取り出し
                DrawText = RichTextBox1.Text.Substring(ES, EE - ES + 1)

                '取り出した文字数分の繰り返し
                For i = 0 To DrawText.Length - 1

                    '取り出した文字を1字、ccTxt に保管し、パターンにあわせて描画する
                    ccTxt = DrawText.Substring(i, 1)

                    ' Only line feeds, tabs and half-width and full-width spaces get a mark; cIdx
                    ' = ES + i turns the position inside DrawText back into an index in the whole
                    ' text.
                    Select Case ccTxt
                        Case vbLf,
                             vbTab,
                             " ",
                             "　"
                            DrawMarkEngineSub(g:=rtbGra, txt:=DrawText.Substring(i, 1), cIdx:=ES + i, RTB:=RichTextBox1)
                    End Select

                Next
            End If

            '終端に印で改行マークを描画（いらんかな？）
            DrawMarkEngineSub(g:=rtbGra, txt:="』", cIdx:=ES + DrawText.Length, RTB:=RichTextBox1)

        Catch ex As Exception
            ' A failure shows a message and then carries on, so the Graphics below is still
            ' disposed.
            MsgBox("制御文字の描画に失敗しました。" & ex.ToString, MsgBoxStyle.Information)
        End Try

        rtbGra.Dispose()

    End Sub
    ''' <summary>
    ''' Draws one mark image for the character at cIdx. Marks other than the end mark are placed 16
    ''' pixels above the top of the following line, so they sit low in the character's own line at
    ''' its x position.
    ''' </summary>
    Private Sub DrawMarkEngineSub(ByRef g As Graphics, ByRef txt As String, ByRef cIdx As Integer, ByRef RTB As RichTextBox)
        Dim sPos As Point
        Dim bLine As Integer
        Dim nLine As Integer
        Dim startIdx As Point
        Dim PosY As Integer

        ' "』" is not a text character here; ControlCharacterDrawSub passes it to ask for the
        ' end-of-text image at cIdx's own position.
        If txt = "』" Then
            sPos = RichTextBox1.GetPositionFromCharIndex(cIdx)
            g.DrawImage(My.Resources.Eof_12, New Point(sPos.X, sPos.Y))
            Return
        End If

        bLine = RTB.GetLineFromCharIndex(cIdx) '該当文字インデックスに対する行番号
        nLine = RTB.GetFirstCharIndexFromLine(bLine + 1) '次行の冒頭文字インデックス
        ' On the last line there is no next line (-1): Windows gives Point.Empty for it, Mono throws.
        If nLine >= 0 Then startIdx = RTB.GetPositionFromCharIndex(nLine) '次行の冒頭文字インデックスに対するX,Y座標
        ' For example, if the next line starts at y=40 the mark is drawn at y=24. On the last line
        ' startIdx keeps its default (0,0), so PosY is -16.
        PosY = startIdx.Y - 16   '次行のY座標位置よりも上にする。
        sPos = RTB.GetPositionFromCharIndex(cIdx) 'インデックスのX,Y座標

        ' Line feeds and tabs are shifted 2 pixels right; any txt other than these four draws
        ' nothing.
        Select Case txt
            Case vbLf
                g.DrawImage(My.Resources.Lf_12, New Point(sPos.X + 2, PosY))
            Case vbTab
                g.DrawImage(My.Resources.Tab_12, New Point(sPos.X + 2, PosY))
            Case " " '半角スペース
                g.DrawImage(My.Resources.Space1_12, New Point(sPos.X, PosY))
            Case "　" '全角スペース
                g.DrawImage(My.Resources.Space2_12, New Point(sPos.X, PosY))
        End Select

    End Sub

    ''' <summary>
    ''' Sets tab stops for all of RichTextBox1 from the font's average half-width character width,
    ''' times 4, 6 or 8 depending on memoTab.
    ''' </summary>
    Public Sub TabPosSetSub()
        Dim i As Integer
        Dim dTabs(31) As Integer '補助領域
        Dim tabPos As Integer
        Dim custom As Short
        Dim cHanwidth As Single
        Dim ctrlGra As Graphics
        Dim cFont As Font

        ctrlGra = RichTextBox1.CreateGraphics

        cFont = RichTextBox1.Font
        cHanwidth = aveCharWidth(ctrlGra, cFont)
        ctrlGra.Dispose()
        RichTextBox1.Font = cFont

        ' The width is rounded up to whole pixels before the multiplication: an average of 7.3
        ' becomes 8, and memoTab 0 then gives a stop every 32 pixels.
        tabPos = Math.Ceiling(cHanwidth)

        custom = memoTab

        ' A memoTab outside 0 to 2 leaves each stop one character width apart.
        Select Case custom
            Case 0
                tabPos *= 4 '4文字分
            Case 1
                tabPos *= 6 '6文字分
            Case 2
                tabPos *= 8 '8文字分
        End Select

        ' The 32 stops are multiples of tabPos starting at 0, for example 0, 32, 64 up to 992 when
        ' tabPos is 32.
        For i = 0 To dTabs.GetUpperBound(0)
            dTabs(i) = tabPos * i
        Next

        ' Selecting everything applies the stops to all existing paragraphs; setting
        ' SelectionLength to 0 afterwards collapses the selection so no text stays highlighted.
        RichTextBox1.SelectAll()
        RichTextBox1.SelectionTabs = dTabs
        RichTextBox1.SelectionLength = 0
    End Sub

    ''' <summary>
    ''' Measures the ten digits with GenericTypographic, which leaves out the extra padding that
    ''' MeasureString normally adds, and divides by 10; a measured width of 73 gives 7.3.
    ''' </summary>
    Private Function aveCharWidth(ByRef g As Graphics, ByRef f As Font) As Single
        '平均半角文字幅を返す
        'g       Graphics : 平均文字幅を測定する Graphics オブジェクト

        Const axString As String = "0123456789"
        Dim len As Single
        Dim fmt As StringFormat
        Dim SZ As SizeF

        len = axString.Length

        fmt = StringFormat.GenericTypographic

        SZ = g.MeasureString(axString, f, 0, fmt)

        aveCharWidth = SZ.Width / len

    End Function

    ''' <summary>
    ''' The clicked item's text is the word itself and is inserted unchanged.
    ''' </summary>
    Private Sub tsWordInsert_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles tsWordInsert.DropDownItemClicked
        InsertFaceMarkIntoRtbSub(e.ClickedItem.Text)
    End Sub
    ''' <summary>
    ''' Replaces the selection, or inserts at the caret, in the rich text box that getRtbActiveCtl
    ''' reports, then gives it focus; with none, it asks the user to place the cursor in an input
    ''' area and inserts nothing.
    ''' </summary>
    Public Sub InsertFaceMarkIntoRtbSub(txt As String)
        Dim rtb = getRtbActiveCtl()

        If IsNothing(rtb) = False Then
            CType(rtb, RichTextBox).SelectedText = txt
            CType(rtb, RichTextBox).Focus()
        Else
            MsgBox("マウスカーソルを入力域に置いて下さい", MsgBoxStyle.Information, "徒然メモ")
        End If

    End Sub
    ''' <summary>
    ''' Rereads the word file each time the menu opens, so changes to the file show up at once; if
    ''' the file is missing or unreadable, the current items are left as they are.
    ''' </summary>
    Private Sub tsWordInsert_DropDownOpening(sender As Object, e As EventArgs) Handles tsWordInsert.DropDownOpening
        If WordXmlFileRead() = True Then
            xmlWordRoot = xmlWordDoc.DocumentElement

            ' Items are rebuilt from the root's child elements, and elements with empty inner text
            ' are skipped; a root with no children disables the button with gray text and an
            ' explanatory tooltip.
            If xmlWordRoot.ChildNodes.Count > 0 Then
                Dim txt As String
                tsWordInsert.DropDownItems.Clear()
                For Each NX As XmlElement In xmlWordRoot.ChildNodes
                    txt = NX.InnerText
                    If txt <> "" Then
                        With tsWordInsert.DropDownItems.Add(txt)
                            If DarkMode = True Then
                                .BackColor = BaseMiddleColor2
                                .ForeColor = Color.White
                            End If
                        End With
                    End If
                Next NX

                tsWordInsert.Enabled = True
            Else
                tsWordInsert.ForeColor = Color.Gray
                tsWordInsert.ToolTipText = "利用できる単語はありません"
                tsWordInsert.Enabled = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' First replaces xmlWordDoc with a new empty document, so after a failure it holds nothing
    ''' from an earlier load. Returns True only when the file exists and loads, decoding it as
    ''' Shift_JIS.
    ''' </summary>
    Public Function WordXmlFileRead() As Boolean
        Dim rRtn As Boolean = False
        xmlWordDoc = New System.Xml.XmlDocument() 'Documentオブジェクトの作成

        If File.Exists(wordXmlFile) Then
            Try
                Using sr1 As New StreamReader(wordXmlFile,
                    System.Text.Encoding.GetEncoding("SHIFT_JIS"))
                    xmlWordDoc.Load(sr1)
                    sr1.Close()
                End Using

                rRtn = True

            Catch ex As Exception
                '読込エラーの場合
                MsgBox("単語ストアXMLデータが壊れているようです。" & vbCrLf & vbCrLf & ex.ToString,
                      MsgBoxStyle.Exclamation, "徒然メモ")
            End Try

        End If
        Return rRtn
    End Function
    ''' <summary>
    ''' Reloads the face marks and then rebuilds the list each time the menu opens.
    ''' </summary>
    Private Sub tsFaceMark_DropDownOpening(sender As Object, e As EventArgs) Handles tsFaceMark.DropDownOpening
        FaceXmlFileRead("no")
        ToolStripFaceMarkSetSub()
    End Sub
    Private Sub tsFaceMark_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles tsFaceMark.DropDownItemClicked
        ' The Tag holds the face mark and its reading joined by a tab, so only the part before the
        ' first tab is inserted.
        Dim SP = e.ClickedItem.Tag.ToString.Split(ControlChars.Tab)
        InsertFaceMarkIntoRtbSub(SP(0))
    End Sub

    ''' <summary>
    ''' Builds one item per FaceMarkString entry, paired with FaceMarkYomi at the same index, so
    ''' FaceMarkYomi must be at least as long. The label separates the two with full-width spaces,
    ''' while the Tag uses a tab that the click handler splits on; a FaceMarkString of Nothing
    ''' disables the button.
    ''' </summary>
    Public Sub ToolStripFaceMarkSetSub()

        tsFaceMark.DropDownItems.Clear()
        If IsNothing(FaceMarkString) = False Then
            For i = 0 To FaceMarkString.GetUpperBound(0)
                With tsFaceMark.DropDownItems.Add(String.Concat(FaceMarkString(i), "　　　", FaceMarkYomi(i)))
                    .Tag = String.Concat(FaceMarkString(i), vbTab, FaceMarkYomi(i))
                    If DarkMode = True Then
                        .BackColor = BaseMiddleColor2
                        .ForeColor = Color.White
                    End If
                End With
            Next
            ' Resets any gray text left over from an earlier empty state.
            tsFaceMark.ForeColor = Color.Black
            tsFaceMark.Enabled = True
        Else
            tsFaceMark.ForeColor = Color.Gray
            tsFaceMark.ToolTipText = "利用できる顔文字はありません"
            tsFaceMark.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' IconImageReadSub's result is passed on as the count of available images; 0 or less disables
    ''' the button.
    ''' </summary>
    Private Sub tsIconImage_DropDownOpening(sender As Object, e As EventArgs) Handles tsIconImage.DropDownOpening
        Dim rData As Integer = IconImageReadSub()
        ToolStripIconImageSetSub(kensu:=rData)
    End Sub
    ''' <summary>
    ''' The item's image is copied into a new Bitmap that is disposed after insertion; width 0 keeps
    ''' its original size, and refreshing the parent repaints around the box.
    ''' </summary>
    Private Sub tsIconImage_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles tsIconImage.DropDownItemClicked
        Dim rtb = getRtbActiveCtl()

        If IsNothing(rtb) = False Then
            '画像を挿入する
            '横幅をセット
            Using iconBmp As New Bitmap(e.ClickedItem.Image)
                InsertImageIntoRtb(rtb, iconBmp, 0)
            End Using
            rtb.Parent.Refresh()

        Else
            MsgBox("マウスカーソルを入力域に置いて下さい", MsgBoxStyle.Information, "徒然メモ")
        End If
    End Sub
    ''' <summary>
    ''' Lists the IconImageImg entries whose IconImageDisplay flag is True, each labeled with
    ''' IconImageComment at the same index; the button is enabled whenever kensu is above 0, even if
    ''' every entry is hidden.
    ''' </summary>
    Public Sub ToolStripIconImageSetSub(kensu As Integer)

        tsIconImage.DropDownItems.Clear()

        If kensu > 0 Then
            With tsIconImage
                For i = 0 To IconImageImg.GetUpperBound(0)
                    If IconImageDisplay(i) = True Then
                        With tsIconImage.DropDownItems.Add(IconImageComment(i), IconImageImg(i))
                            If DarkMode = True Then
                                .BackColor = BaseMiddleColor2
                                .ForeColor = Color.White
                            End If
                        End With
                    End If
                Next
                .Enabled = True
            End With
        Else
            tsIconImage.ForeColor = Color.Gray
            tsIconImage.ToolTipText = "利用できるアイコン画像はありません"
            tsIconImage.Enabled = False
        End If
    End Sub

    Private Sub ContextMenuStrip4_Opening(sender As Object, e As CancelEventArgs) Handles ContextMenuStrip4.Opening
        ' Applies dark mode styling to the context menu each time it opens, using the current
        ' DarkMode flag and BaseMiddleColor2.
        Call New LorraRia.DarkMode().DarkMode_ContextMenuStrip_Sub(DarkMode, ContextMenuStrip4, BaseMiddleColor2)
    End Sub

    ''' <summary>
    ''' Inserts an image at the caret by way of the clipboard; width 0 keeps the size, and a
    ''' positive width can only shrink the image.
    ''' </summary>
    Public Sub InsertImageIntoRtb(rtb As RichTextBox, sourceImg As System.Drawing.Image, width As Integer)
        Dim rtfImg As Bitmap = Nothing
        Select Case width
            Case 0
                rtfImg = New Bitmap(sourceImg)
            Case Else
                ' A 200x100 image with width 50 becomes 50x25, while with width 300 it stays
                ' 200x100.
                If sourceImg.Width > width Then
                    'アスペクト比を保ったまま縮小する
                    rtfImg = New Bitmap(sourceImg, width, CInt(sourceImg.Height * (width / sourceImg.Width)))
                Else
                    rtfImg = New Bitmap(sourceImg)
                End If
        End Select

        ' Drawing the image onto a bitmap cleared with rtb.BackColor, and then back onto rtfImg,
        ' flattens transparent pixels onto the box's background color.
        Using gs As Graphics = Graphics.FromImage(rtfImg) 'Bitmapのグラフィックス
            '背景画像を描画したBitmapを作成する
            Dim b As New Bitmap(rtfImg.Width, rtfImg.Height)
            Using gb As Graphics = Graphics.FromImage(b) 'Bitmapのグラフィックス
                gb.Clear(rtb.BackColor) 'RTBの背景色で塗りつぶす
                gb.DrawImage(rtfImg, 0, 0) '○テスト：左上に表示
                gs.DrawImage(b, 0, 0) '左上に描画

                '一旦、クリップボード経由でイメージをコピー
                Dim img As Bitmap = New Bitmap(rtfImg)
                ' This replaces whatever the user had on the clipboard; the loop below spins until
                ' the clipboard reports an image.
                Clipboard.SetImage(img)

                'クリップボードにイメージが格納されるまで待つ
                Do
                Loop While Clipboard.ContainsImage() = False

                Dim f As DataFormats.Format = DataFormats.GetFormat(DataFormats.Bitmap)
                '貼り付け可能ならば貼り付ける
                If rtb.CanPaste(f) Then
                    '選択を解除しておかないと置き換わってしまい上書きとなるので
                    rtb.SelectionLength = 0
                    ' With SelectionLength at 0 the paste inserts at the caret; it is skipped when
                    ' the box cannot paste bitmaps.
                    rtb.Paste(f)
                End If
            End Using
            b.Dispose()

        End Using

        rtfImg.Dispose()

    End Sub
    ''' <summary>
    ''' Shared by the listed toolbar items: it turns off per-item tooltips and shows the hovered
    ''' item's ToolTipText as a balloon on the whole ToolStrip1 through ToolTip1, for up to 5
    ''' seconds; sender is late-bound.
    ''' </summary>
    Private Sub ToolStrip1_MouseEnter_ToolTip(sender As Object, e As EventArgs) Handles tsExit.MouseEnter, tsClose.MouseEnter, tsOpen.MouseEnter, tsPreview.MouseEnter, tsPageSet.MouseEnter, tsUndo.MouseEnter, tsRedo.MouseEnter, tsGrid.MouseEnter, tsEditor.MouseEnter, tsShortCut.MouseEnter, tsSettei.MouseEnter, tsSearch.MouseEnter, tsHelp.MouseEnter, tsIconImage.MouseEnter, tsFaceMark.MouseEnter, tsWordInsert.MouseEnter
        ToolStrip1.ShowItemToolTips = False
        ToolTip1.AutoPopDelay = 5000
        ToolTip1.IsBalloon = True
        ToolTip1.SetToolTip(ToolStrip1, sender.tooltiptext)
    End Sub
    Private Sub ToolStrip1_MouseMove(sender As Object, e As MouseEventArgs) Handles ToolStrip1.MouseMove
        ' Over empty space GetItemAt returns Nothing, which matches neither type, so the balloon
        ' text is cleared and ordinary item tooltips come back.
        If Not TypeOf ToolStrip1.GetItemAt(e.Location) Is ToolStripButton AndAlso Not TypeOf ToolStrip1.GetItemAt(e.Location) Is ToolStripDropDownButton Then
            ToolStrip1.ShowItemToolTips = True
            ToolTip1.SetToolTip(ToolStrip1, "")
        End If
    End Sub
    Private Sub ToolTip1_Popup(sender As Object, e As PopupEventArgs) Handles ToolTip1.Popup
        ' Every ToolTip1 popup is forced to 500x50 pixels.
        e.ToolTipSize = New Size(500, 50)
    End Sub

End Class
End Namespace
