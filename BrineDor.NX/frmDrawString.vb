' Dialog that lets the user stamp one or more text strings onto a photo, previewing each one at
' the current zoom before it is committed. The constructor takes the image and a comment, then
' shows itself modally, so the caller reads updateLink and imageLink only after New returns. Three
' image fields track the work: srcImage is the untouched input, HalfImage is the last confirmed
' result, and curImage is what is displayed. StringDrawSub rebuilds curImage from HalfImage
' whenever the text, colour, font or position changes. A double-click fixes the position, OK folds
' the pending drawing into HalfImage, and Cancel or Esc drops it, while font, colour and window
' placement persist through GetSetting and SaveSetting between Load and Closing.
Option Explicit On
Option Infer Off

Imports System.ComponentModel
Imports Microsoft.Win32
Imports System.Drawing.Imaging
Imports LorraRia
Imports TRZR_Help.NX
Namespace BrineDor.NX

Public Class frmDrawString
    ''' <summary>
    ''' Stays False through Load, so checking a radio button from the saved colour does not run the
    ''' CheckedChanged logic; Shown sets it True.
    ''' </summary>
    Private loadSw As Boolean
    Private SaveBtnPush As Boolean 'Saveボタン押下検知スイッチ'
    ''' <summary>
    ''' Reset to 0 by mnOriginalSub; once above 0 it enables tsSave and tsOriginal and triggers the
    ''' unsaved-work prompt on close.
    ''' </summary>
    Private OkCtr As Integer '確定回数'
    ''' <summary>
    ''' Zoom as a percentage of the image's pixel size; pZoomIni keeps the fit-to-panel value that
    ''' Load computed so mnOriginalSub can restore it.
    ''' </summary>
    Private pZoom, pZoomIni As Double
    ''' <summary>
    ''' srcImage is the caller's image and is never disposed here; curImage is what PictureBox4
    ''' shows and may hold a pending drawing that is not yet confirmed.
    ''' </summary>
    Private srcImage, curImage As Image
    ''' <summary>
    ''' Last confirmed state; StringDrawSub always starts from it, so a pending string is redrawn
    ''' from scratch rather than layered on earlier previews.
    ''' </summary>
    Private HalfImage As Image
    Private Comment, DateTimeStr As String
    Private FontName As String 'frmDrawString情報'
    Private FontStyle, FontSize As Integer
    Private FColorType As Integer
    ''' <summary>
    ''' Drawing position in image pixels, not screen pixels; -1 in LocX means no position is set,
    ''' and every redraw path checks this before calling StringDrawSub.
    ''' </summary>
    Private LocX As Integer = -1
    Private LocY As Integer = -1
    ''' <summary>
    ''' Grab offset inside PictureBox4 for drag panning; Point.Empty means no drag is under way.
    ''' </summary>
    Private StartPoint As Point = Point.Empty

    ''' <summary>
    ''' True only when the dialog was closed through tsSave, which tells the caller to take
    ''' imageLink.
    ''' </summary>
    Public ReadOnly Property updateLink As Boolean
        Get
            Return SaveBtnPush
        End Get
    End Property

    ''' <summary>
    ''' Each read first hands srcImage and curImage to ExifInfo.SetAllExifInfo, then returns
    ''' curImage.
    ''' </summary>
    Public ReadOnly Property imageLink As Image
        Get
            Call New ExifInfo().SetAllExifInfo(srcImage, curImage)
            Return curImage
        End Get
    End Property

    ''' <summary>
    ''' Tabs in the comment become spaces before the comment can be appended to the drawn text.
    ''' ShowDialog runs inside the constructor, so this call blocks until the dialog closes.
    ''' </summary>
    Sub New(ByRef imageLink As Image, ByVal CmentLink As String)
        InitializeComponent()

        srcImage = imageLink
        Comment = Replace(CmentLink, vbTab, " ")

        Call CommonRegistryGetSub()
        Call CommonInitializeSub(Me)

        ShowDialog()
    End Sub

    Private Sub frmDrawString_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'ダーク・ライトモード設定取得'
        Module1.DarkMode = CBool(GetSetting("TALNOREL_Diary.NP", "StartUp", "DarkMode", "False"))
        'ダークモード適用'
        Call New DarkMode().ControlDarkMode(Module1.DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)
        '標準色を設定（BackColor指定が効かないRadioButtonのみ）'
        RadioButton1.ForeColor = CType(IIf(Module1.DarkMode, Drawing.Color.Gray, Drawing.Color.Black), Color)
        RadioButton2.ForeColor = CType(IIf(Module1.DarkMode, Drawing.Color.LightGray, Drawing.Color.White), Color)
        RadioButton3.ForeColor = CType(IIf(Module1.DarkMode, Drawing.Color.Red, Drawing.Color.Red), Color)
        RadioButton4.ForeColor = CType(IIf(Module1.DarkMode, Drawing.Color.Yellow, Drawing.Color.Yellow), Color)
        RadioButton5.ForeColor = CType(IIf(Module1.DarkMode, Drawing.Color.LightGreen, Drawing.Color.Green), Color)
        RadioButton6.ForeColor = CType(IIf(Module1.DarkMode, Drawing.Color.LightBlue, Drawing.Color.Blue), Color)
        Me.BackColor = CType(IIf(Module1.DarkMode, BaseMiddleColor, BaseMiddleColor2), Color)
        Me.Panel1.BackColor = Me.BackColor
        If Module1.DarkMode Then Me.Panel2.BackColor = BaseMiddleColor2

        loadSw = False : SaveBtnPush = False : OkCtr = 0
        Me.PictureBox4.SizeMode = PictureBoxSizeMode.Zoom
        ' Reads the window bounds and the font and colour settings; the fit-zoom below uses
        ' Panel2's size as it stands after these bounds are restored.
        Call frmDrawString_RegistrySub("Get")

        ' Nothing is pending or confirmed yet, so commit, cancel, save and restore all start
        ' disabled.
        OkBtn.Enabled = False : CancelBtn.Enabled = False
        tsSave.Enabled = False : tsOriginal.Enabled = False
        SsLabel1.Text = "[Esc]閉じる"
        Sslabel2.Text = ""
        TextBox1.Font = New Font(TextBox1.Font.Name, CInt(GetSetting("TALNOREL_Diary.NP", "StartUp", "CmtFontSize", "10")))

        ' An image smaller than Panel2 in both directions shows at 100%; otherwise the smaller of
        ' the width and height ratios fits the whole image. For a 1600x1000 image in an 800x600
        ' panel, pzoomW is 50 and pzoomH is 60, so pZoom is 50.
        If srcImage.Width < Panel2.Width AndAlso srcImage.Height < Panel2.Height Then
            pZoom = 100
        Else
            Dim pzoomW, pzoomH As Single
            pzoomW = CSng(Panel2.Width / srcImage.Width * 100)
            pzoomH = CSng(Panel2.Height / srcImage.Height * 100)
            pZoom = CDbl(IIf(pzoomW < pzoomH, pzoomW, pzoomH))
        End If
        pZoomIni = pZoom
        ' All three image fields start as the same object, and the IsNot HalfImage checks rely on
        ' this to avoid disposing the caller's image.
        curImage = srcImage
        HalfImage = srcImage

        Call PhotoDrawSub()

        '描画エリアの中央に移動'
        PictureBox4.Left = CInt((Panel2.Width - PictureBox4.Width) / 2)
        PictureBox4.Top = CInt((Panel2.Height - PictureBox4.Height) / 2)

        Panel1.BackColor = BaseLightColor
        '---文字色指定---'
        Select Case FColorType
            Case 0 : RadioButton1.Checked = True
            Case 1 : RadioButton2.Checked = True
            Case 2 : RadioButton3.Checked = True
            Case 3 : RadioButton4.Checked = True
            Case 4 : RadioButton5.Checked = True
            Case 5 : RadioButton6.Checked = True
        End Select
        CommentBtn.Enabled = CBool(IIf(Comment <> "", True, False))

        Call SampleStringFontSetSub()
        Call SampleStringColorSetSub()

        LocLbl.Text = "指定されていません"
        SsLabel3.Text = "描画する文字列、文字色、フォント、描画位置を指定して下さい。描画位置は写真上をダブルクリックします"
        Panel1.BackColor = BaseMiddleColor

        Dim twizul As New ExifInfo
        twizul.GetExifInfo(srcImage, "")

        If twizul.DateTimeOriginal <> "" Then
            ' Assuming the usual Exif form YYYY:MM:DD hh:mm:ss, dropping the last three characters
            ' removes the seconds. The two Mid$ assignments then turn the date colons at positions
            ' 5 and 8 into slashes, giving YYYY/MM/DD hh:mm.
            DateTimeStr = twizul.DateTimeOriginal.Substring(0, twizul.DateTimeOriginal.Length - 3)
            Mid$(DateTimeStr, 5, 1) = "/"
            Mid$(DateTimeStr, 8, 1) = "/"
            DateTimeBtn.Cursor = Cursors.Hand
            ToolTip1.SetToolTip(DateTimeBtn, "撮影日時（" & DateTimeStr & "）を入力する")
        Else
            DateTimeStr = ""
            ' Without an Exif capture time the button is disabled, and DateTimeBtn_Click also
            ' exits on an empty string.
            DateTimeBtn.Enabled = False
            ToolTip1.SetToolTip(DateTimeBtn, "Exif情報から撮影日時を取得できませんでした")
        End If

        twizul = Nothing
    End Sub

    Public Sub StatusStrip1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles StatusStrip1.Paint
        Call New Gradation().ControlGradation(StatusStrip1, e.Graphics, BaseMiddleColor, BaseLightColor, SystemColors.Control, 3)
    End Sub

    Private Sub frmDrawString_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        'フォーカスをTextBox1に'
        TextBox1.Focus()
        loadSw = True
    End Sub

    ''' <summary>
    ''' Settings are saved before the unsaved-work check, so they are written even when the user
    ''' cancels the close.
    ''' </summary>
    Private Sub frmDrawString_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

        Call frmDrawString_RegistrySub("Save")

        If SaveBtnPush = False Then
            ' OkCtr is above 0 once a string has been confirmed, even while another is pending, so
            ' only then is there unsaved work to warn about.
            If OkCtr > 0 Then
                If MsgBox("更新されている可能性があります。保存せずに終了してもいいですか？",
                          MsgBoxStyle.YesNo, "徒然Diary.NX") = MsgBoxResult.No Then
                    e.Cancel = True
                    Exit Sub
                End If
            End If
        End If

        'frmHelp詳細ヘルプを閉じる'
        For Each frm As Form In Application.OpenForms
            ' Exit For means only the first open form named frmHelp is closed.
            If frm.Name = "frmHelp" Then
                frm.Close()
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Keeps the picture centred in Panel2 and the OK/Cancel pair centred in Panel1 with a 30-pixel
    ''' gap. With Panel1 400 wide and both buttons 80 wide, OkBtn.Left is (400-30-160)/2 = 105 and
    ''' CancelBtn.Left is 185+30 = 215.
    ''' </summary>
    Private Sub Panel1_Resize(sender As Object, e As EventArgs) Handles Panel1.Resize
        PictureBox4.Left = CInt((Panel2.Width - PictureBox4.Width) / 2)
        PictureBox4.Top = CInt((Panel2.Height - PictureBox4.Height) / 2)

        OkBtn.Left = CInt((Panel1.Width - 30 - OkBtn.Width - CancelBtn.Width) / 2)
        CancelBtn.Left = OkBtn.Right + 30
    End Sub

    Private Sub ToolStrip1_MouseEnter(sender As Object, e As EventArgs) _
     Handles tsExit.MouseEnter, tsSave.MouseEnter, tsOriginal.MouseEnter, tsHelp.MouseEnter
        Cursor = Cursors.Hand
    End Sub

    Private Sub ToolStrip1_MouseLeave(sender As Object, e As EventArgs) _
     Handles tsExit.MouseLeave, tsSave.MouseLeave, tsOriginal.MouseLeave, tsHelp.MouseLeave
        Cursor = Cursors.Default
    End Sub

    Private Sub ToolStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) _
     Handles ToolStrip1.ItemClicked
        Select Case e.ClickedItem.Name
            Case "tsExit" : Close()
            ' SaveBtnPush is set before Close so the Closing handler skips the unsaved-work prompt
            ' and updateLink reports True.
            Case "tsSave" : SaveBtnPush = True : Close()
            Case "tsOriginal"
                If MsgBox("文字列を描画する前の画面に戻していいですか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) _
                 = MsgBoxResult.Yes Then
                    mnOriginalSub()
                End If
            ' Opens help non-modally, owned by this form; Closing later finds it by name and
            ' closes it.
            Case "tsHelp" : Dim myHelp As New frmHelp : myHelp.cmdLinkAddress = "Photo.htm#0034" : myHelp.Show(Me)
        End Select
    End Sub

    ''' <summary>
    ''' Returns to the caller's image and the initial zoom, discarding every confirmed string; OkCtr
    ''' goes back to 0, so closing no longer prompts.
    ''' </summary>
    Private Sub mnOriginalSub()
        pZoom = pZoomIni
        curImage = srcImage
        HalfImage = srcImage
        TextBox1.Text = "" : OkCtr = 0
        Call PhotoDrawSub()
        PictureBox4.Left = CInt((Panel2.Width - PictureBox4.Width) / 2)
        PictureBox4.Top = CInt((Panel2.Height - PictureBox4.Height) / 2)
        OkBtn.Enabled = False : CancelBtn.Enabled = False
        tsSave.Enabled = False : tsOriginal.Enabled = False
        SsLabel1.Text = "[Esc]閉じる"
    End Sub

    ''' <summary>
    ''' Commits the pending drawing by making it the base for later strings. The next StringDrawSub
    ''' leaves it undisposed because curImage and HalfImage are then the same object.
    ''' </summary>
    Private Sub OkBtn_Click(sender As Object, e As EventArgs) Handles OkBtn.Click
        HalfImage = curImage
        OkCtr += 1
        TextBox1.Text = "" : LocX = -1 : LocLbl.Text = "指定されていません"
        OkBtn.Enabled = False : CancelBtn.Enabled = False
        tsSave.Enabled = CBool(IIf(OkCtr > 0, True, False))
        tsOriginal.Enabled = CBool(IIf(OkCtr > 0, True, False))
        SsLabel1.Text = "[Esc]閉じる"
        Sslabel2.Text = ""
    End Sub

    Private Sub CancelBtn_Click(sender As Object, e As EventArgs) Handles CancelBtn.Click
        ' The preview rolls back to HalfImage only when no position is currently set and a
        ' separate pending image exists; the text, position and buttons are reset in every case.
        If LocX < 0 AndAlso curImage IsNot HalfImage Then
            PictureBox4.Image = HalfImage
            curImage.Dispose()
            curImage = HalfImage
        End If
        TextBox1.Text = "" : LocX = -1 : LocLbl.Text = "指定されていません"
        OkBtn.Enabled = False : CancelBtn.Enabled = False
        tsSave.Enabled = CBool(IIf(OkCtr > 0, True, False))
        tsOriginal.Enabled = CBool(IIf(OkCtr > 0, True, False))
        SsLabel1.Text = "[Esc]閉じる"
        Sslabel2.Text = ""
    End Sub

    ''' <summary>
    ''' Enter commits and Esc cancels only while those buttons are enabled; with nothing pending,
    ''' Esc closes the form instead.
    ''' </summary>
    Private Sub frmDrawString_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter 'OkBtn'
                If OkBtn.Enabled Then
                    OkBtn.PerformClick()
                    e.SuppressKeyPress = True
                End If
            Case Keys.Escape 'CancelBtn or Form_Close'
                If CancelBtn.Enabled Then
                    CancelBtn.PerformClick()
                    e.SuppressKeyPress = True
                Else
                    Close()
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Appends the capture time with one separating space when the box already has text;
    ''' TextChanged then redraws if a position is set.
    ''' </summary>
    Private Sub DateTimeBtn_Click(sender As Object, e As EventArgs) Handles DateTimeBtn.Click
        If DateTimeStr = "" Then
            Exit Sub
        Else
            If TextBox1.Text.Length > 0 Then TextBox1.Text &= " "
            TextBox1.Text &= DateTimeStr
            TextBox1.SelectionStart = TextBox1.Text.Length
            TextBox1.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Appends today's date as yyyy/MM/dd, using the same spacing rule as DateTimeBtn_Click.
    ''' </summary>
    Private Sub TodayBtn_Click(sender As Object, e As EventArgs) Handles TodayBtn.Click
        If TextBox1.Text.Length > 0 Then TextBox1.Text &= " "
        TextBox1.Text &= Date.Now.ToString("yyyy/MM/dd")
        TextBox1.SelectionStart = TextBox1.Text.Length
        TextBox1.Focus()
    End Sub

    ''' <summary>
    ''' Load disables CommentBtn when Comment is empty, so this appends the tab-free comment passed
    ''' to the constructor.
    ''' </summary>
    Private Sub CommentBtn_Click(sender As Object, e As EventArgs) Handles CommentBtn.Click
        If TextBox1.Text.Length > 0 Then TextBox1.Text &= " "
        TextBox1.Text &= Comment
        TextBox1.SelectionStart = TextBox1.Text.Length
        TextBox1.Focus()
    End Sub

    Private Sub RadioButton_CheckedChanged(sender As Object, e As EventArgs) _
     Handles RadioButton1.CheckedChanged, RadioButton2.CheckedChanged,
     RadioButton3.CheckedChanged, RadioButton4.CheckedChanged,
     RadioButton5.CheckedChanged, RadioButton6.CheckedChanged

        ' Ignores the programmatic check made during Load, so the saved FColorType is not
        ' reapplied or redrawn before the form is shown.
        If loadSw = False Then Exit Sub

        ' Button names map to FColorType 0–5, the indices SampleStringColorSetSub turns into
        ' Label6.ForeColor. StringDrawSub uses that colour as its brush, so the radio buttons' own
        ' ForeColor only affects how they look.
        Dim svSender As String = CType(sender, RadioButton).Name
        Select Case svSender
            Case "RadioButton1" : FColorType = 0
            Case "RadioButton2" : FColorType = 1
            Case "RadioButton3" : FColorType = 2
            Case "RadioButton4" : FColorType = 3
            Case "RadioButton5" : FColorType = 4
            Case "RadioButton6" : FColorType = 5
        End Select

        Call SampleStringColorSetSub()

        '描画済みの場合は再描画'
        If TextBox1.Text.Trim = "" Or LocX < 0 Then Exit Sub
        Call StringDrawSub()
    End Sub

    Private Sub FontBtn_Click(sender As Object, e As EventArgs) Handles FontBtn.Click
        FontDialog1.FontMustExist = True
        FontDialog1.ShowColor = False
        FontDialog1.ShowEffects = False
        ' The dialog limits sizes to 8–200 points, which matches the text shown by
        ' FontDialog1_HelpRequest.
        FontDialog1.MinSize = 8
        FontDialog1.MaxSize = 200
        FontDialog1.AllowVerticalFonts = False
        FontDialog1.FixedPitchOnly = False
        FontDialog1.AllowVectorFonts = True
        FontDialog1.Font = New Font(FontName, FontSize)
        FontDialog1.ShowHelp = True

        If FontDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            FontName = FontDialog1.Font.Name
            ' FontStyle keeps the System.Drawing.FontStyle value as an integer. CInt rounds the
            ' size with halves going to even, so a chosen 10.5 pt is stored as 10.
            FontStyle = CInt(FontDialog1.Font.Style)
            FontSize = CInt(FontDialog1.Font.Size)

            Call SampleStringFontSetSub()
            '描画済みの場合は再描画'
            If TextBox1.Text.Trim = "" Or LocX < 0 Then Exit Sub
            Call StringDrawSub()
        End If
    End Sub

    Private Sub FontDialog1_HelpRequest(sender As Object, e As EventArgs) Handles FontDialog1.HelpRequest
        MsgBox("該当するフォントサイズの候補が存在しない場合は直接手入力することができます" & vbCrLf _
             & "手入力できる最大のフォントサイズは、200ptです")
    End Sub

    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged
        Label6.Text = TextBox1.Text
        '描画済みの場合は再描画'
        If LocX < 0 Then Exit Sub
        Call StringDrawSub()
    End Sub

    Private Sub PictureBox4_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles PictureBox4.MouseDoubleClick
        '描画位置指定'
        If TextBox1.Text.Trim = "" Then Exit Sub
        ' The click is in PictureBox4's zoomed coordinates, and dividing by pZoom/100 gives image
        ' pixels. At pZoom 50, a click at (120, 80) puts the text at (240, 160).
        LocX = CInt(e.X * (100 / pZoom))
        LocY = CInt(e.Y * (100 / pZoom))
        LocLbl.Text = "X=" & LocX & ",Y=" & LocY
        Call StringDrawSub()
        '操作ボタンを変更'
        OkBtn.Enabled = True : CancelBtn.Enabled = True
        ' While a string is pending, saving and restoring stay blocked until OK or Cancel resolves
        ' it.
        tsSave.Enabled = False : tsOriginal.Enabled = False
        Sslabel2.Text = "[Enter]確定"
    End Sub

    ''' <summary>
    ''' Sizes the box to the image at the current zoom. Resetting LocX here means any zoom change or
    ''' restore forgets the chosen position, so later text edits do not redraw until the user
    ''' double-clicks again.
    ''' </summary>
    Private Sub PhotoDrawSub()
        PictureBox4.Width = CInt(curImage.Width * (pZoom / 100))
        PictureBox4.Height = CInt(curImage.Height * (pZoom / 100))
        PictureBox4.Image = curImage
        LocX = -1
    End Sub

    ''' <summary>
    ''' Rebuilds the pending image from HalfImage each time, so changing the text, font or colour
    ''' replaces the previous preview instead of stacking on it.
    ''' </summary>
    Private Sub StringDrawSub()
        '準備'
        If curImage IsNot HalfImage Then curImage.Dispose()
        curImage = HalfImage
        Dim myBitmap As New Bitmap(curImage.Width, curImage.Height)
        Dim myGraphics As Graphics = Graphics.FromImage(myBitmap)
        ' The base is copied into a fresh Bitmap and the text is drawn on a separate canvas, so
        ' HalfImage itself is never changed.
        Dim childImage As New Bitmap(curImage, curImage.Size)
        myGraphics.DrawImage(childImage, 0, 0, childImage.Width, childImage.Height)
        childImage.Dispose()
        '文字描画'
        Dim myFont As Font = FontStyleSetFunction(FontSize * 2)
        Dim myBrush As New SolidBrush(Label6.ForeColor)
        myGraphics.DrawString(TextBox1.Text, myFont, myBrush, LocX, LocY)
        myFont.Dispose()
        myBrush.Dispose()
        myGraphics.Dispose()
        '画面表示更新'
        PictureBox4.Image = myBitmap
        curImage = myBitmap
        SsLabel1.Text = "[Esc]取り消す"
    End Sub

    Private Sub SampleStringFontSetSub()
        ' At FontSize 20 and pZoom 50, the sample font is 20*2*0.5 = 20 pt.
        Dim FSize As Single = CSng(FontSize * 2 * (pZoom / 100))
        Label6.Font = FontStyleSetFunction(FSize)
    End Sub

    ''' <summary>
    ''' Maps FontStyle 0–3 to Regular, Bold, Italic and Bold plus Italic, using the current
    ''' FontName.
    ''' </summary>
    Private Function FontStyleSetFunction(ByVal FSize As Single) As Font
        Dim FStyle As Font = Nothing
        Select Case FontStyle
            Case 0 : FStyle = New Font(FontName, FSize, System.Drawing.FontStyle.Regular)
            Case 1 : FStyle = New Font(FontName, FSize, System.Drawing.FontStyle.Bold)
            Case 2 : FStyle = New Font(FontName, FSize, System.Drawing.FontStyle.Italic)
            Case 3 : FStyle = New Font(FontName, FSize, System.Drawing.FontStyle.Bold _
                                                        Or System.Drawing.FontStyle.Italic)
        End Select
        Return FStyle
    End Function

    Private Sub SampleStringColorSetSub()
        'Radiobutonの色を反映'
        Select Case FColorType
            Case 0 : Label6.ForeColor = Color.Black
            Case 1 : Label6.ForeColor = Color.White
            Case 2 : Label6.ForeColor = Color.Red
            Case 3 : Label6.ForeColor = Color.Yellow
            Case 4 : Label6.ForeColor = Color.Green
            Case 5 : Label6.ForeColor = Color.Blue
        End Select
        '白文字・黄文字の場合は背景色をグレーに設定'
        Label6.BackColor = CType(IIf((FColorType = 1 Or FColorType = 3), Color.Gray, BaseLightColor), Color)
    End Sub

    ''' <summary>
    ''' Only "Get" and "Save" are handled; any other value does nothing.
    ''' </summary>
    Private Sub frmDrawString_RegistrySub(ByRef Syori As String)
        Select Case Syori
            Case "Get" 'レジストリから読み込む'
                ' The current state is the default, so with no saved value the window keeps its
                ' designer state.
                Dim wState As Integer = CInt(GetSetting("TALNOREL_Diary.NP", "PhotoDrawString", "wState", CStr(WindowState)))
                WindowState = CType(wState, FormWindowState)
                ' Bounds are restored only for a Normal window, and the state is applied both
                ' before and after setting them.
                If wState = FormWindowState.Normal Then
                    Left = CInt(GetSetting("TALNOREL_Diary.NP", "PhotoDrawString", "meLeft", CStr(Left)))
                    Top = CInt(GetSetting("TALNOREL_Diary.NP", "PhotoDrawString", "meTop", CStr(Top)))
                    Width = CInt(GetSetting("TALNOREL_Diary.NP", "PhotoDrawString", "meWidth", CStr(Width)))
                    Height = CInt(GetSetting("TALNOREL_Diary.NP", "PhotoDrawString", "meHeight", CStr(Height)))
                End If
                WindowState = CType(wState, FormWindowState)

                FColorType = CInt(GetSetting("TALNOREL_Diary.NP", "PhotoDrawString", "FColorType", "0"))

                FontName = GetSetting("TALNOREL_Diary.NP", "PhotoDrawString", "FontName", "メイリオ")
                FontStyle = CInt(GetSetting("TALNOREL_Diary.NP", "PhotoDrawString", "FontStyle", "0"))
                FontSize = CInt(GetSetting("TALNOREL_Diary.NP", "PhotoDrawString", "FontSize", "20"))

            Case "Save" 'レジストリに書き込む'
                'ver1.9.0以前のバージョンで保存された「FontColor」を削除'
                Dim regkey As RegistryKey = Registry.CurrentUser.OpenSubKey(
                "Software\VB and VBA Program Settings\TALNOREL_Diary.NP\PhotoDrawString", True)
                ' DeleteValue with False does not throw when the value is absent; the key is
                ' closed only if it was opened.
                If Not regkey Is Nothing Then regkey.DeleteValue("FontColor", False) : regkey.Close()

                ' Bounds are saved whatever the window state, and Load applies them only when the
                ' saved state is Normal.
                SaveSetting("TALNOREL_Diary.NP", "PhotoDrawString", "wState", CStr(WindowState))

                SaveSetting("TALNOREL_Diary.NP", "PhotoDrawString", "meLeft", CStr(Left))
                SaveSetting("TALNOREL_Diary.NP", "PhotoDrawString", "meTop", CStr(Top))
                SaveSetting("TALNOREL_Diary.NP", "PhotoDrawString", "meWidth", CStr(Width))
                SaveSetting("TALNOREL_Diary.NP", "PhotoDrawString", "meHeight", CStr(Height))

                SaveSetting("TALNOREL_Diary.NP", "PhotoDrawString", "FColorType", CStr(FColorType))

                SaveSetting("TALNOREL_Diary.NP", "PhotoDrawString", "FontName", FontName)
                SaveSetting("TALNOREL_Diary.NP", "PhotoDrawString", "FontStyle", CStr(FontStyle))
                SaveSetting("TALNOREL_Diary.NP", "PhotoDrawString", "FontSize", CStr(FontSize))

        End Select
    End Sub

    ''' <summary>
    ''' A drag-pan starts only with the left button, only while the form cursor is Default, and only
    ''' when the picture overflows its parent; the Hand cursor then marks the drag.
    ''' </summary>
    Private Sub PictureBox4_MouseDown(sender As Object, e As MouseEventArgs) Handles PictureBox4.MouseDown
        Dim pb As PictureBox = CType(sender, PictureBox)
        StartPoint = Point.Empty
        If (e.Button And MouseButtons.Left) = MouseButtons.Left AndAlso Cursor = Cursors.Default Then
            'PictureBoxのサイズがPanel2サイズより大きい場合のみ'
            If pb.Width > pb.Parent.Width OrElse pb.Height > pb.Parent.Height Then
                StartPoint = New Point(e.X, e.Y)
                Cursor = Cursors.Hand
            End If
        End If
    End Sub

    Private Sub PictureBox4_MouseMove(sender As Object, e As MouseEventArgs) Handles PictureBox4.MouseMove
        Dim pb As PictureBox = CType(sender, PictureBox)
        ' Panning is active only while the left button is held and MouseDown has recorded a grab
        ' point.
        If (e.Button And MouseButtons.Left) = MouseButtons.Left AndAlso StartPoint <> Point.Empty Then
            '現在のPictureBoxの左上座標を記憶する
            Dim currentPoint As Point = pb.Parent.PointToClient(Cursor.Position) - CType(StartPoint, Size)

            'PictureBoxの横幅がPanel2の描画可能な領域より大きい場合のみ'
            If pb.Width > pb.Parent.Width Then
                '左上座標のX座標を決定する
                If currentPoint.X > 0 Then 'ピクチャーの左上座標がパネルの左上座標より大きくならないようにする
                    ' currentPoint is the pointer in parent coordinates minus the grab offset,
                    ' i.e. where the top-left would keep the grabbed pixel under the pointer. The
                    ' three branches keep Left between Parent.Width - pb.Width and 0; with an
                    ' 800-wide panel and a 1200-wide picture that is -400 to 0, so no gap opens at
                    ' either side.
                    pb.Left = 0
                ElseIf currentPoint.X + pb.Width < pb.Parent.Width Then
                    '右上座標がパネルの右上座標より小さくならないようにする
                    pb.Left = pb.Parent.Width - pb.Width
                Else
                    pb.Left = currentPoint.X '左上座標が上記の条件を満たしている場合、auto-scroll する
                End If
            End If

            'PictureBoxの縦幅がPanel2の描画可能な領域より大きい場合のみ
            If pb.Height > pb.Parent.Height Then
                '左上座標のY座標を決定する
                If currentPoint.Y >= 0 Then 'ピクチャーの左上座標がパネルの左上座標より大きくならないようにする
                    ' Vertical clamping follows the same range, from Parent.Height - pb.Height to
                    ' 0.
                    pb.Top = 0
                ElseIf currentPoint.Y + pb.Height <= pb.Parent.Height Then
                    '左下座標がパネルの左下座標より小さくならないようにする
                    pb.Top = pb.Parent.Height - pb.Height
                Else
                    pb.Top = currentPoint.Y
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Any mouse-up ends the drag and restores the cursor.
    ''' </summary>
    Private Sub PictureBox4_MouseUp(sender As Object, e As MouseEventArgs) Handles PictureBox4.MouseUp
        Cursor = Cursors.Default
        StartPoint = Point.Empty
    End Sub

    ''' <summary>
    ''' Each wheel event changes the zoom by 3 percentage points, whatever the size of Delta.
    ''' </summary>
    Private Sub PictureBox4_MouseWheel(sender As Object, e As MouseEventArgs) Handles PictureBox4.MouseWheel
        Dim w As Integer
        Dim h As Integer
        Dim newLeft As Integer
        Dim newRight As Integer
        Dim newTop As Integer
        Dim newBottom As Integer

        If (e.Delta > 0) Then '前回された場合、拡大。
            pZoom += 3
            w = PictureBox4.Width
            h = PictureBox4.Height
            ' PhotoDrawSub resizes the box without moving it, so shifting Left and Top back by
            ' half the growth keeps the centre fixed. A width change from 400 to 424 moves Left 12
            ' pixels to the left.
            Call PhotoDrawSub()
            '拡大により自動移動した場合、元の位置へ
            PictureBox4.Left = CInt(PictureBox4.Left - ((PictureBox4.Width - w) / 2))
            PictureBox4.Top = CInt(PictureBox4.Top - ((PictureBox4.Height - h) / 2))
        End If

        If (e.Delta < 0) Then '後ろに回された場合、縮小。
            ' The check runs before subtracting, so zoom can end below 10: from 10 one notch gives
            ' 7, and the next notch is ignored.
            If pZoom < 10 Then Exit Sub '下限10%
            pZoom -= 3
            w = PictureBox4.Width
            h = PictureBox4.Height
            Call PhotoDrawSub()
            '左右の位置を補正
            newLeft = CInt(PictureBox4.Left + ((w - PictureBox4.Width) / 2)) '変更後の左座標
            newRight = newLeft + PictureBox4.Width                           '変更後の右座標
            If PictureBox4.Width <= Panel2.Width Then
                '左右の幅が画面内に収まる場合は位置を中心へ
                PictureBox4.Left = CInt((Panel2.Width - PictureBox4.Width) / 2)
            Else
                If newLeft >= 0 Then     '画面の左端に行くと止る
                    PictureBox4.Left = 0
                ElseIf newRight >= Panel2.Width Then '画面の右端に行くと止る
                    PictureBox4.Left = newLeft
                Else
                    PictureBox4.Left = Panel2.Width - PictureBox4.Width
                End If
            End If
            '上下の位置を補正
            newTop = CInt(PictureBox4.Top + ((h - PictureBox4.Height) / 2))  '変更後の上座標
            newBottom = newTop + PictureBox4.Height                          '変更後の下座標
            If PictureBox4.Height <= Panel2.Height Then
                '上下の幅が画面内に収まる場合は位置を中心へ
                PictureBox4.Top = CInt((Panel2.Height - PictureBox4.Height) / 2)
            Else
                If newTop >= 0 Then '画面の左下端に行くと止る
                    PictureBox4.Top = 0
                ElseIf newBottom >= Panel2.Height Then '画面の右下端に行くと止る
                    PictureBox4.Top = newTop
                Else
                    PictureBox4.Top = Panel2.Height - PictureBox4.Height
                End If
            End If
            ' Invalidate plus DoEvents lets the new size paint before the next wheel event is
            ' handled.
            PictureBox4.Invalidate() '再描画
            Application.DoEvents()
        End If
    End Sub

    ''' <summary>
    ''' Runs alongside ToolStrip1_MouseEnter for the same items. It swaps the strip's built-in item
    ''' tooltips for ToolTip1's balloon showing the hovered item's ToolTipText, which is read
    ''' late-bound through sender.
    ''' </summary>
    Private Sub ToolStrip1_MouseEnter_ToolTip(sender As Object, e As EventArgs) _
     Handles tsExit.MouseEnter, tsSave.MouseEnter, tsOriginal.MouseEnter, tsHelp.MouseEnter
        ToolStrip1.ShowItemToolTips = False
        With ToolTip1
            .AutoPopDelay = 5000
            .IsBalloon = True
            .SetToolTip(ToolStrip1, sender.tooltiptext)
        End With
    End Sub

    Private Sub ToolStrip1_MouseMove(sender As Object, e As MouseEventArgs) Handles ToolStrip1.MouseMove
        ' Away from the buttons, the built-in item tooltips come back and the balloon text is
        ' cleared.
        If Not TypeOf ToolStrip1.GetItemAt(e.Location) Is ToolStripButton Then
            ToolStrip1.ShowItemToolTips = True
            ToolTip1.SetToolTip(ToolStrip1, "")
        End If
    End Sub

    Private Sub ToolTip1_Popup(sender As Object, e As PopupEventArgs) Handles ToolTip1.Popup
        ' Every ToolTip1 popup, DateTimeBtn's included, gets a fixed 500x50 size.
        e.ToolTipSize = New Size(500, 50)
    End Sub
End Class
End Namespace
