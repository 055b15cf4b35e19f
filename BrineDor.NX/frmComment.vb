' Shows a photo scaled into a panel in a modal dialog and lets the user edit its comment, with
' clickable keywords loaded from an XML file. The constructor stores the image, file name and
' comment and then opens the dialog itself, so the caller reads updateLink and CommentLink only
' after it closes. Load lays out the photo and text, Shown loads the keyword XML and builds the
' keyword labels, and each label click appends its word to the comment. tsSave.Enabled doubles as
' the unsaved-changes flag shared by the text, menu, save and closing handlers.
Imports System.ComponentModel
Imports System.IO
Imports System.Xml
Imports LorraRia
Imports VelbeVan.NX
Imports TRZR_PhotoPrnt.NX
Namespace BrineDor.NX

Public Class frmComment

    ''' <summary>
    ''' The three fields must be set before ShowDialog, because the Load handler reads them while
    ''' the dialog opens.
    ''' </summary>
    Sub New(ImageLink As Image, FileNameLink As String, CommentLink As String)

        '   この呼び出しはデザイナーで必要です。
        InitializeComponent()

        form1ImageSave = ImageLink
        form1FileNameSave = FileNameLink
        form1CommentSave = CommentLink
        Call CommonRegistryGetSub()
        Call CommonInitializeSub(Me)
        ' ShowDialog blocks, so New returns only after the dialog has closed and the caller then
        ' reads the result properties.
        Me.ShowDialog()

    End Sub

    Private form1ImageSave As Image
    Private form1FileNameSave As String
    Private form1CommentSave As String

    ''' <summary>
    ''' Set to True only by SaveSub, and cleared again when a close discards unsaved edits.
    ''' </summary>
    Private updateFlag As Boolean
    Private mousePoint As Point

    Public ReadOnly Property updateLink() As Boolean
        Get
            Return updateFlag
        End Get
    End Property

    ''' <summary>
    ''' Returns the live text, which already carries SaveSub's character replacements, or is empty
    ''' after a discarded close.
    ''' </summary>
    Public ReadOnly Property CommentLink() As String
        Get
            Return TextBox1.Text
        End Get
    End Property

    Private Sub frmComment_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        DarkMode = GetSetting("TALNOREL_Diary.NP", "StartUp", "DarkMode", "False")

        '   ダークモード処理
        Dim DarkMode_ As New DarkMode
        DarkMode_.ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)

        ' These controls stay hidden during Load and are made visible in the Shown handler.
        PictureBox1.Visible = False
        GroupBox1.Visible = False
        GroupBox2.Visible = False

        Dim PhotoSizeFit As New PhotoSizeFit

        ' Fits the image into the panel with 20 pixels of height held back.
        PhotoSizeFit.PhotoSizeFit(form1ImageSave, Me.PictureBox1, Panel1.Width, (Panel1.Height - 20))
        ' Centres the picture, e.g. a 400-wide panel and a 300-wide picture give an x of (400 -
        ' 300) / 2 = 50.
        PictureBox1.Location = New Point(((Panel1.Width - PictureBox1.Width) / 2), (Panel1.Height - PictureBox1.Height) / 2)
        PictureBox1.Image = form1ImageSave

        Me.Text = "記念写真／コメント入力（" & Path.GetFileName(form1FileNameSave) & "）"
        TextBox1.Font = New Drawing.Font(TextBox1.Font.Name, CType(GetSetting("TALNOREL_Diary.NP", "StartUp", "CmtFontSize", "10"), Integer))   'フォントサイズ変更
        TextBox1.MaxLength = 600
        ' Tabs in the stored comment are shown as line breaks.
        TextBox1.Text = Replace(form1CommentSave, vbTab, vbCrLf)
        TextBox1.ContextMenuStrip = ContextMenuStrip1

        ' Setting Text above fires TextChanged, which enables tsSave, so it is reset here to treat
        ' the unedited comment as unchanged.
        tsSave.Enabled = False

    End Sub

    Private Sub frmComment_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown

        PictureBox1.Visible = True
        GroupBox1.Visible = True
        GroupBox2.Visible = True

        ' On a load failure the function has already closed the form, so the list and caret
        ' placement are skipped.
        If PhotoKeywordDocCreate() = True Then
            '   キーワードのリストを表示
            KeywordDisplaySub()

            TextBox1.SelectionStart = TextBox1.Text.Length  'カーソルフォーカスを最後に
            TextBox1.Select()

        End If

    End Sub

    Private Sub frmComment_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        '   ツールバーは保存している→画面移動した？→最後に念のため
        If tsSave.Enabled = True Then
            If MsgBox("コメントが入力されています。保存しないで閉じてもいいですか？", vbQuestion + vbYesNo, "徒然Diary.NX") = vbNo Then
                e.Cancel = True
            Else
                TextBox1.Text = ""
                updateFlag = False
            End If
        End If

    End Sub

    'マウスカーソル
    Private Sub ToolStrip1_MouseEnter(sender As Object, e As EventArgs) Handles tsExit.MouseEnter, tsSave.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub ToolStrip1_MouseLeave(sender As Object, e As EventArgs) Handles tsExit.MouseLeave, tsSave.MouseLeave
        Me.Cursor = Cursors.Default
    End Sub

    '押下チップ
    Private Sub ToolStrip1_MouseEnter_ToolTip(sender As Object, e As EventArgs) Handles tsExit.MouseEnter, tsSave.MouseEnter

        ' Turns off the strip's own item tooltips and shows a balloon over the whole strip with
        ' the hovered button's ToolTipText.
        ToolStrip1.ShowItemToolTips = False

        ' 表示している時間 (ms)
        ToolTip1.AutoPopDelay = 5000

        ' バルーンヒントにする
        ToolTip1.IsBalloon = True

        ' ToolTip1をToolStrip1に設定
        ToolTip1.SetToolTip(ToolStrip1, sender.tooltiptext)

    End Sub

    Private Sub ToolStrip1_MouseMove(sender As Object, e As MouseEventArgs) Handles ToolStrip1.MouseMove
        ' Over anything but the two buttons, the built-in item tooltips are restored and the
        ' balloon text is cleared.
        If ToolStrip1.GetItemAt(e.Location) IsNot tsExit AndAlso ToolStrip1.GetItemAt(e.Location) IsNot tsSave Then
            ToolStrip1.ShowItemToolTips = True
            ToolTip1.SetToolTip(ToolStrip1, "")
        End If
    End Sub

    Private Sub ToolTip1_Popup(sender As Object, e As PopupEventArgs) Handles ToolTip1.Popup
        e.ToolTipSize = New Size(500, 50)
    End Sub

    Private Sub ToolStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked

        Select Case e.ClickedItem.Name
            Case "tsExit"
                Me.Close()
            Case "tsSave"
                ' SaveSub disables tsSave, so the following Close passes FormClosing without the
                ' discard prompt.
                Call SaveSub()
                Me.Close()
        End Select

    End Sub

    Private Sub SaveSub()

        ' Reserved ASCII symbols become full-width or similar characters, e.g. "a/b<c" becomes
        ' "a／b＜c"; "#" becomes "♯".
        TextBox1.Text = TextBox1.Text.Replace("|", "｜").Replace("/", "／").Replace("&", "＆").Replace("<", "＜").Replace(">", "＞").Replace("\", "￥")
        TextBox1.Text = TextBox1.Text.Replace("@", "＠").Replace("%", "％").Replace("#", "♯").Replace("?", "？")

        ' Must follow the replacements, since each Text assignment fires TextChanged and
        ' re-enables tsSave.
        tsSave.Enabled = False
        updateFlag = True

    End Sub

    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged
        tsSave.Enabled = True
    End Sub

    Private Sub KeywordBtn_Click(sender As Object, e As EventArgs) Handles KeywordBtn.Click

        ' The toolbar items stay hidden while the keyword dialog sits over the form.
        tsSave.Visible = False
        tsExit.Visible = False
        PictureBox2.Visible = False
        ToolStripLabel1.Visible = False

        '   キーワードの追加ダイアログ
        Dim Dialog1 As frmPhotoKeyWordAdd

        ' The dialog is placed at GroupBox2's location converted through the form's PointToScreen
        ' and made 30 pixels taller than the group box.
        Dialog1 = New frmPhotoKeyWordAdd With {
            .ArgLocation = Me.PointToScreen(GroupBox2.Location),
            .ArgSize = New Point(GroupBox2.Width, GroupBox2.Height + 30) 'ちょっと膨らませておく
        }

        Dialog1.ShowDialog()
        Dialog1.Dispose()

        ToolStripLabel1.Visible = True
        PictureBox2.Visible = True
        tsSave.Visible = True
        tsExit.Visible = True

        ' The XML is reloaded so keywords added in the dialog appear in the list.
        If PhotoKeywordDocCreate() = True Then
            '   キーワードのリストを表示
            KeywordDisplaySub()
        End If

    End Sub

    Private Sub frmComment_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        Select Case e.KeyCode
            Case Keys.Escape
                Me.Close()
            Case Keys.Enter
                ' Shift+Enter saves and closes only when there are unsaved edits; SuppressKeyPress
                ' drops the key either way, so no line break is inserted.
                If (e.Modifiers And Keys.Shift) = Keys.Shift Then
                    If tsSave.Enabled = True Then
                        Call SaveSub()
                        Me.Close()
                    End If
                    e.SuppressKeyPress = True
                End If
        End Select

    End Sub

    Private Sub ContextMenuStrip1_Opening(sender As Object, e As CancelEventArgs) Handles ContextMenuStrip1.Opening

        Dim DarkMode_ As New DarkMode

        '   ダークモード処理
        DarkMode_.DarkMode_ContextMenuStrip_Sub(DarkMode, ContextMenuStrip1, BaseMiddleColor2)

        cmCopy.Enabled = True
        ' Cut and Delete need a selection; Paste needs text on the clipboard.
        cmCut.Enabled = IIf(TextBox1.SelectionLength = 0, False, True)

        Dim idata As IDataObject = Clipboard.GetDataObject()
        cmPaste.Enabled = IIf(idata.GetDataPresent(DataFormats.Text) = True, True, False)

        cmAll_Select.Enabled = True
        cmDelete2.Enabled = IIf(TextBox1.SelectionLength = 0, False, True)

    End Sub

    Private Sub cmCopy_Click(sender As Object, e As EventArgs) Handles cmCopy.Click
        ' With no selection, Copy takes the whole comment and then collapses the selection.
        If TextBox1.SelectionLength = 0 Then
            TextBox1.SelectAll()
            TextBox1.Copy()
            TextBox1.SelectionLength = 0
        Else
            TextBox1.Copy()
        End If
    End Sub

    Private Sub cmCut_Click(sender As Object, e As EventArgs) Handles cmCut.Click
        ' Cut is a copy followed by clearing the selected text, which also marks the comment as
        ' changed.
        TextBox1.Copy()
        TextBox1.SelectedText = ""
        tsSave.Enabled = True
    End Sub

    Private Sub cmPaste_Click(sender As Object, e As EventArgs) Handles cmPaste.Click

        Dim d As IDataObject = Clipboard.GetDataObject

        If d.GetDataPresent(DataFormats.Text) = True Then
            TextBox1.SelectedText = CType(d.GetData(DataFormats.Text), String)
            tsSave.Enabled = True
            '   クリップボードクリア
            If CType(GetSetting("TALNOREL_Diary.NP", "StartUp", "ClipBoardClear", "False"), Boolean) = True Then
                Clipboard.Clear()
            End If
        End If

    End Sub

    Private Sub cmAll_Select_Click(sender As Object, e As EventArgs) Handles cmAll_Select.Click
        TextBox1.SelectAll()
    End Sub

    Private Sub cmDelete2_Click(sender As Object, e As EventArgs) Handles cmDelete2.Click
        TextBox1.SelectedText = ""
        tsSave.Enabled = True
    End Sub

#Region "キーワード関連"

    Private PhotoKeywordXmlFile As String
    Private xmlPhotoKeywordDoc As XmlDocument
    Private xmlPhotoKeywordRoot As XmlElement

    '   写真キーワード一覧
    Private Function PhotoKeywordDocCreate() As Boolean
        ' The path comes from a setting; an empty or missing path fails in the reader and ends in
        ' the Catch branch.
        PhotoKeywordXmlFile = GetSetting("TALNOREL_Diary.NP", "PhotoKeyword", "xmlFilePath", "")
        xmlPhotoKeywordDoc = New XmlDocument
        Try
            ' The keyword file is read as Shift_JIS text.
            Using sr As New StreamReader(PhotoKeywordXmlFile, System.Text.Encoding.GetEncoding("SHIFT_JIS"))
                xmlPhotoKeywordDoc.Load(sr)
            End Using
            xmlPhotoKeywordRoot = xmlPhotoKeywordDoc.DocumentElement
            Return True
        Catch ex As Exception
            MsgBox("写真キーワードXMLデータが壊れているようです。処理を中断します" & vbCrLf & vbCrLf & ex.ToString, vbExclamation, "徒然Diary.NX")
            ' Disables saving before closing, so the closing handler does not ask about
            ' discarding.
            tsSave.Enabled = False  '上書き保存させない
            Me.Close()
            Return False
        End Try
    End Function

    '   キーワードのリストを表示
    Private Sub KeywordDisplaySub()

        Dim elem As XmlElement
        FlowLayoutPanel1.SuspendLayout()
        Me.FlowLayoutPanel1.Controls.Clear()
        FlowLayoutPanel1.AutoScroll = True

        ' Each child of the root element becomes one LinkLabel whose text is that child's
        ' InnerText.
        For Each elem In xmlPhotoKeywordRoot.ChildNodes
            Dim LnkLabel As New LinkLabel() With
                    {.AutoSize = True, .Cursor = Cursors.Hand, .LinkBehavior = LinkBehavior.HoverUnderline, .Font = New Drawing.Font("Meiryo UI", CType(GetSetting("TALNOREL_Diary.NP", "StartUp", "CmtFontSize", "10"), Integer))}
            LnkLabel.Text = elem.InnerText
            If DarkMode = True Then
                LnkLabel.LinkColor = Color.Aqua
            End If
            AddHandler LnkLabel.Click, AddressOf Me.LnkLabel_Click
            FlowLayoutPanel1.Controls.Add(LnkLabel)
            ' The FlowLayoutPanel centres each label in its row slot because Anchor is None.
            FlowLayoutPanel1.Controls(FlowLayoutPanel1.Controls.Count - 1).Anchor = AnchorStyles.None
        Next

        FlowLayoutPanel1.ResumeLayout()

    End Sub

    Public Sub LnkLabel_Click(sender As System.Object, e As System.Windows.Forms.MouseEventArgs)

        ' Only left clicks insert the keyword.
        If (e.Button And MouseButtons.Left) = MouseButtons.Left Then
            ' An empty comment becomes the keyword, text ending in a line break gets it directly,
            ' and other text gets a space first, e.g. "Beach" plus "Sunset" gives "Beach Sunset".
            If TextBox1.Text = "" Then
                TextBox1.Text = DirectCast(sender, LinkLabel).Text
            Else
                If TextBox1.Text.EndsWith(vbCrLf) Then
                    TextBox1.AppendText(DirectCast(sender, LinkLabel).Text)
                Else
                    TextBox1.AppendText(" " & DirectCast(sender, LinkLabel).Text)
                End If
            End If
            TextBox1.SelectionStart = TextBox1.Text.Length  'カーソルフォーカスを最後に
            TextBox1.Select()
        End If

    End Sub

#End Region

End Class
End Namespace
