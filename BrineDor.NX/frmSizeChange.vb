' A modal dialog that lets the user rescale and rotate a photo, preview it in a zoomable,
' draggable picture box, and hand the result back. The constructor clones the caller's image,
' loads settings and calls ShowDialog itself, so the caller reads updateLink and imageLink only
' after the dialog has closed. SrcImage stays as the untouched original and CurImage carries the
' rotations. WkImage is the scaled bitmap that is shown and returned; the size and rotate commands
' rebuild it from CurImage at scale sRitsu. The display zoom pZoom only sizes the picture box and
' never changes WkImage's pixels, and window placement persists through GetSetting/SaveSetting.
Option Explicit On

Imports LorraRia
Imports TRZR_Help.NX
Namespace BrineDor.NX
Public Class frmSizeChange

    ''' <summary>
    ''' Becomes True only at the end of Shown, so Panel2_Resize does not recentre the picture during
    ''' the layout changes made while loading.
    ''' </summary>
    Private loadSw As Boolean
    ''' <summary>
    ''' Set True only by tsSave; the caller reads it through updateLink, and it suppresses the
    ''' unsaved-changes prompt in Closing.
    ''' </summary>
    Private picUpdate3 As Boolean
    ''' <summary>
    ''' Pixel size of the next WkImage, always CurImage's size times sRitsu/100.
    ''' </summary>
    Private p1sw, p1sh As Integer
    ''' <summary>
    ''' sRitsu is the scale percent of WkImage against CurImage (100 = same size); pZoom is the
    ''' on-screen zoom percent; pZoomIni is the zoom computed at load, restored by mnOriginalSub.
    ''' </summary>
    Private sRitsu, pZoom, pZoomIni As Double
    ''' <summary>
    ''' Holds TsOriginal's enabled state while size-entry mode has it disabled, so leaving that mode
    ''' can restore it; Closing also reads it.
    ''' </summary>
    Private TsOriginalSave As Boolean
    Private SrcImage As Image 'オリジナルの画像
    Private CurImage As Image 'カレントの画像
    Private WkImage As Image
    Private PhotoType, PhotoIdx As Integer
    ''' <summary>
    ''' Together with PhotoType = 1, decides in Shown whether the caution panel blocks the commands.
    ''' </summary>
    Private XmlExistSw As Boolean
    ReadOnly Property updateLink() As Boolean
        Get
            Return (picUpdate3)
        End Get
    End Property
    ''' <summary>
    ''' Each read passes SrcImage and WkImage to ExifInfo.SetAllExifInfo before returning WkImage,
    ''' so this should be read after the dialog closes.
    ''' </summary>
    ReadOnly Property imageLink() As Image
        Get
            Call (New ExifInfo).SetAllExifInfo(SrcImage, WkImage)
            Return (WkImage)
        End Get
    End Property

    ''' <summary>
    ''' Because ShowDialog runs inside the constructor, New returns only after the user closes the
    ''' dialog; the caller's image is cloned so edits never touch it.
    ''' </summary>
    Sub New(PhotoTypeLink As Integer, PhotoIdxLink As Integer, OriginalImageLink As Image, XmlExistSwLink As Boolean)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        SrcImage = DirectCast(OriginalImageLink.Clone, Image)
        PhotoType = PhotoTypeLink
        PhotoIdx = PhotoIdxLink
        XmlExistSw = XmlExistSwLink

        Call CommonRegistryGetSub()
        Call CommonInitializeSub(Me)
        Me.ShowDialog()
    End Sub

    Private Sub frmSizeChange_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        DarkMode = CBool(GetSetting("TALNOREL_Diary.NP", "StartUp", "DarkMode", "False"))
        Call (New DarkMode).ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)

        If DarkMode = True Then
            CloseBtn.BackColor = BaseMiddleColor2
        End If

        ' Reset here as well, so every field the close logic and the buttons rely on has a defined
        ' value before the first draw.
        loadSw = False
        picUpdate3 = False
        ' CurImage is a separate bitmap from SrcImage, because mnkaitenSub rotates it in place and
        ' SrcImage must stay unrotated for mnOriginalSub.
        CurImage = New Bitmap(SrcImage)
        PictureBox4.SizeMode = PictureBoxSizeMode.Zoom
        ' Runs before ZoomHiComp, so the initial zoom fits Panel2 at the restored window size.
        Call frmSizeChange_RegistrySub("Get")

        tsSave.Enabled = False
        TsOriginal.Enabled = False
        TsOriginalSave = False
        tsTextBox1.Enabled = False 'サイズをpixel操作する
        tsTextBox1.Text = ""

        ssLabel11.Text = ""
        ssLabel12.Text = ""
        ssLabel13.Text = ""
        ssLabel3.Text = ""
        sRitsu = 100
        pZoom = ZoomHiComp(SrcImage)
        pZoomIni = pZoom
        ssZoomHi.Text = "ズーム比：" & CStr(Math.Round(pZoom)) & "%"

        CautionPanel.BackColor = BaseLightColor

        CautionLabel.Text = "この処理を行うと次の３種類の情報が取り消されます。" & vbCrLf
        CautionLabel.Text &= "①マウスホイール操作により拡大縮小した写真のサイズ" & vbCrLf
        CautionLabel.Text &= "②マウスドラッグ操作により移動した写真の位置" & vbCrLf
        CautionLabel.Text &= "③写真上に描画した文字列"

        CautionPanel.Visible = False

        ' WkImage must exist before SizeChangeAndDrawSub, which sizes the picture box from it.
        WkImage = DirectCast(CurImage.Clone, Image)
        Call SizeChangeAndDrawSub(False)

    End Sub

    Public Sub frmSizeChange_Paint(sender As Object, e As PaintEventArgs) Handles MyBase.Paint
        Dim cGrad As New Gradation
        Call cGrad.ControlGradation(Me, e.Graphics, BaseMiddleColor, SystemColors.Control, SystemColors.Control, 3)
    End Sub

    Public Sub StatusStrip1_Paint(sender As Object, e As PaintEventArgs) Handles StatusStrip1.Paint
        Dim cGrad As New Gradation
        Call cGrad.ControlGradation(StatusStrip1, e.Graphics, BaseMiddleColor, BaseLightColor, SystemColors.Control, 2)
    End Sub

    Public Sub StatusStrip2_Paint(sender As Object, e As PaintEventArgs) Handles StatusStrip2.Paint
        Dim cGrad As New Gradation
        Call cGrad.ControlGradation(StatusStrip2, e.Graphics, BaseMiddleColor, BaseLightColor, SystemColors.Control, 1)
    End Sub

    Private Sub Panel2_Resize(sender As Object, e As EventArgs) Handles Panel2.Resize
        ' Keeps the picture centred in Panel2 when the form is resized after it has been shown.
        If loadSw = True Then PictureBox4.Location = New Point((Panel2.Width - PictureBox4.Width) \ 2, (Panel2.Height - PictureBox4.Height) \ 2)
    End Sub

    Private Sub frmSizeChange_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' Only for PhotoType 1 with XmlExistSw set does the caution panel appear, disabling every
        ' editing command and the control box until CloseBtn or Escape dismisses it.
        If PhotoType = 1 Then
            If XmlExistSw = True Then
                CautionPanel.Location = New Point((Panel2.Width - CautionPanel.Width) \ 2, (Panel2.Height - CautionPanel.Height) \ 2)
                CautionPanel.Visible = True
                tsExit.Enabled = False
                tsSmall.Enabled = False
                tsLarge.Enabled = False
                tsSize.Enabled = False
                tsRight90.Enabled = False
                Me.ControlBox = False
            End If
        End If
        CautionPanel.Select()
        loadSw = True
    End Sub

    ''' <summary>
    ''' Window placement is saved first, so it is stored even when the user cancels the close.
    ''' </summary>
    Private Sub frmSizeChange_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Call frmSizeChange_RegistrySub("Save")
        If picUpdate3 = False Then
            ' Prompts when a change is pending: either tsSave is enabled, or size-entry mode is
            ' open and TsOriginal was enabled before it.
            If tsSave.Enabled = True OrElse (tsTextBox1.Enabled = True AndAlso TsOriginalSave = True) Then
                If MsgBox("更新されている可能性があります。保存せずに終了してもいいですか？", vbYesNo, "徒然Diary.NX") = vbNo Then
                    e.Cancel = True
                    Exit Sub
                End If
            End If
        End If

        ' Only CurImage is disposed here; WkImage stays alive because imageLink returns it after
        ' the close.
        CurImage.Dispose()
        For Each f As Form In Application.OpenForms
            If f.Name = "frmHelp" Then
                f.Close()
                Exit For
            End If
        Next

    End Sub

    Private Sub frmSizeChange_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Escape first dismisses the caution panel and re-enables the commands; only when the
        ' panel is hidden does it close the form.
        If e.KeyCode = Keys.Escape Then
            If CautionPanel.Visible = True Then
                CautionPanel.Visible = False
                tsExit.Enabled = True
                tsSmall.Enabled = True
                tsLarge.Enabled = True
                tsSize.Enabled = True
                tsRight90.Enabled = True
                Me.ControlBox = True
            Else
                Me.Close()
            End If
        End If
    End Sub

    Private Sub CloseBtn_Click(sender As Object, e As EventArgs) Handles CloseBtn.Click
        CautionPanel.Visible = False
        tsExit.Enabled = True
        tsSmall.Enabled = True
        tsLarge.Enabled = True
        tsSize.Enabled = True
        tsRight90.Enabled = True
        Me.ControlBox = True
    End Sub

    Private Sub ToolStrip1_MouseEnter(sender As Object, e As EventArgs) Handles tsExit.MouseEnter, tsSmall.MouseEnter,
            tsLarge.MouseEnter, tsSize.MouseEnter, tsRight90.MouseEnter, TsOriginal.MouseEnter, tsSave.MouseEnter, tsHelp.MouseEnter
        ' The hand cursor also stops PictureBox4_MouseDown from starting a drag, since that
        ' handler requires the default cursor.
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub ToolStrip1_MouseLeave(sender As Object, e As EventArgs) Handles tsExit.MouseLeave, tsSmall.MouseLeave,
            tsLarge.MouseLeave, tsSize.MouseLeave, tsRight90.MouseLeave, TsOriginal.MouseLeave, tsSave.MouseLeave, tsHelp.MouseLeave
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub ToolStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked
        Select Case e.ClickedItem.Name
            Case "tsExit" : Me.Close()
            ' picUpdate3 is set before Close, so Closing skips the unsaved-changes prompt.
            Case "tsSave" : picUpdate3 = True : Me.Close()
            Case "tsSmall" : Call mnSmallLargeSub(1)
            Case "tsLarge" : Call mnSmallLargeSub(2)
            Case "tsSize" : Call mnToSizeFixSub()
            Case "tsRight90" : Call mnkaitenSub(1)
            Case "TsOriginal" : Call mnOriginalSub()
            Case "tsHelp"
                Dim nhForm As Form = New frmHelp With {.cmdLinkAddress = "Photo.htm#0031"}
                nhForm.Show(Me)
        End Select
    End Sub

    ''' <summary>
    ''' Idx 1 shrinks and Idx 2 enlarges, each by 10 points, stopping once sRitsu reaches 30 or 200.
    ''' WkImage is always resampled from CurImage rather than from the previous WkImage, so repeated
    ''' steps do not add up quality loss. Example: CurImage 1600×1200 at sRitsu 90 gives 1440×1080.
    ''' </summary>
    Private Sub mnSmallLargeSub(ByRef Idx As Integer)

        Select Case Idx
            Case 1
                If sRitsu > 30 Then sRitsu -= 10
            Case 2
                If sRitsu < 200 Then sRitsu += 10
        End Select
        p1sw = CInt(CurImage.Width * (sRitsu / 100))
        p1sh = CInt(CurImage.Height * (sRitsu / 100))
        Dim oldImage As Image = WkImage
        WkImage = New Bitmap(CurImage, p1sw, p1sh)
        Call SizeChangeAndDrawSub(False)
        ' The old bitmap is disposed only after PictureBox4 has been given the new one, so the box
        ' never draws a disposed image.
        oldImage.Dispose()
        tsLarge.Enabled = CBool(IIf(sRitsu < 200, True, False))
        tsSmall.Enabled = CBool(IIf(sRitsu > 30, True, False))
        tsSave.Enabled = True
        TsOriginal.Enabled = True

    End Sub

    ''' <summary>
    ''' Toggles size-entry mode. Entering it disables every other command and pre-fills the longer
    ''' side of CurImage; leaving it re-enables them and restores TsOriginal from TsOriginalSave.
    ''' </summary>
    Private Sub mnToSizeFixSub()
        If tsTextBox1.Enabled = False Then
            tsSave.Enabled = False
            tsExit.Enabled = False
            tsSmall.Enabled = False
            tsLarge.Enabled = False
            tsRight90.Enabled = False
            TsOriginalSave = TsOriginal.Enabled
            TsOriginal.Enabled = False
            tsSize.ToolTipText = "サイズ指定不可に戻す"
            tsTextBox1.Enabled = True
            tsTextBox1.Text = CStr(IIf(CurImage.Width > CurImage.Height, CStr(CurImage.Width), CStr(CurImage.Height)))
            ssLabel3.Text = "サイズをキーボードから入力後、Enterキーを押して下さい"
            tsTextBox1.Focus()
        Else
            tsSave.Enabled = True
            tsExit.Enabled = True
            tsSmall.Enabled = True
            tsLarge.Enabled = True
            tsRight90.Enabled = True
            TsOriginal.Enabled = TsOriginalSave
            tsSize.ToolTipText = "縮小拡大サイズを指定"
            tsTextBox1.Enabled = False 'サイズをpixel操作する
            tsTextBox1.Text = ""
            ssLabel3.Text = ""
        End If
    End Sub

    Private Sub tsTextBox1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles tsTextBox1.KeyPress
        ' And binds tighter than Or, so this rejects any character below '0' other than backspace,
        ' and any character above '9'.
        If CStr(e.KeyChar) <> vbBack AndAlso e.KeyChar < "0"c Or e.KeyChar > "9"c Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Enter treats the typed number as the new pixel length of CurImage's longer side. IsNumeric
    ''' rejects empty text, and a scale outside 30–200 percent is refused without changing the
    ''' image.
    ''' </summary>
    Private Sub tsTextBox1_KeyDown(sender As Object, e As KeyEventArgs) Handles tsTextBox1.KeyDown
        If e.KeyCode = Keys.Enter Then
            If Not IsNumeric(tsTextBox1.Text) Then
                MsgBox("サイズが不適切です", vbCritical, "徒然Diary.NX")
                Exit Sub
            End If
            ' Example: CurImage 1600×1200 with 800 typed gives 800/1600×100 = 50, so WkImage
            ' becomes 800×600; typing 400 gives 25 and is rejected.
            sRitsu = CDbl(IIf(CurImage.Width > CurImage.Height, CDbl(tsTextBox1.Text) / CurImage.Width * 100, CDbl(tsTextBox1.Text) / CurImage.Height * 100))
            If sRitsu < 30 Or sRitsu > 200 Then
                MsgBox("サイズが不適切です", vbCritical, "徒然Diary.NX")
                Exit Sub
            End If
            p1sw = CInt(CurImage.Width * (sRitsu / 100))
            p1sh = CInt(CurImage.Height * (sRitsu / 100))
            Dim oldImage As Image = WkImage
            WkImage = New Bitmap(CurImage, p1sw, p1sh)
            Call SizeChangeAndDrawSub(False)
            oldImage.Dispose()
            ssLabel3.Text = "Enterキーを押すとサイズが確定します"

            ' A successful entry leaves size-entry mode in the same way as the second press of
            ' tsSize, but TsOriginal is forced on because the image has changed.
            tsSave.Enabled = True
            tsExit.Enabled = True
            tsSmall.Enabled = True
            tsLarge.Enabled = True
            tsRight90.Enabled = True
            TsOriginal.Enabled = True
            tsSize.ToolTipText = "縮小拡大サイズを指定"
            tsTextBox1.Enabled = False 'サイズをpixel操作する
            tsTextBox1.Text = ""
            ssLabel3.Text = ""

        End If
    End Sub
 
    ''' <summary>
    ''' Rotates CurImage 90° clockwise in place, so later rescaling keeps the rotation. Width and
    ''' height swap, so WkImage is rebuilt at the current sRitsu and the zoom is recomputed to fit
    ''' the new orientation.
    ''' </summary>
    Private Sub mnkaitenSub(ByRef Index As Integer)
        CurImage.RotateFlip(RotateFlipType.Rotate90FlipNone)
        p1sw = CInt(CurImage.Width * (sRitsu / 100))
        p1sh = CInt(CurImage.Height * (sRitsu / 100))
        Dim oldImage As Image = WkImage
        WkImage = New Bitmap(CurImage, p1sw, p1sh)
        pZoom = ZoomHiComp(WkImage)
        ssZoomHi.Text = "ズーム比：" & CStr(Math.Round(pZoom)) & "%"
        Call SizeChangeAndDrawSub(False)
        oldImage.Dispose()
        tsSave.Enabled = True
        TsOriginal.Enabled = True
    End Sub

    ''' <summary>
    ''' Discards every rotation and rescale by cloning SrcImage into both CurImage and WkImage, and
    ''' resets the scale to 100 and the zoom to its load-time value. tsSave is disabled because
    ''' nothing is left to save.
    ''' </summary>
    Private Sub mnOriginalSub()
        sRitsu = 100
        pZoom = pZoomIni
        ssZoomHi.Text = "ズーム比：" & CStr(Math.Round(pZoom)) & "%"
        Dim oldCur As Image = CurImage, oldWk As Image = WkImage
        CurImage = DirectCast(SrcImage.Clone, Image)
        WkImage = DirectCast(SrcImage.Clone, Image)
        Call SizeChangeAndDrawSub(False)
        oldCur.Dispose()
        oldWk.Dispose()
        tsLarge.Enabled = True
        tsSmall.Enabled = True
        tsSave.Enabled = False
        TsOriginal.Enabled = False
    End Sub

    ''' <summary>
    ''' Returns 100 when the image fits strictly inside Panel2; otherwise returns the smaller of the
    ''' width and height ratios, so the whole image fits. Example: Panel2 800×600 and image 1600×900
    ''' give 50 and 66.7, so the result is 50.
    ''' </summary>
    Private Function ZoomHiComp(img As Image) As Double
        If img.Width < Panel2.Width AndAlso img.Height < Panel2.Height Then
            ZoomHiComp = 100
        Else
            Dim rate1 As Single = CSng(Panel2.Width / img.Width * 100)
            Dim rate2 As Single = CSng(Panel2.Height / img.Height * 100)
            ZoomHiComp = IIf(rate1 < rate2, rate1, rate2)
        End If
    End Function

    ''' <summary>
    ''' Sizes PictureBox4 to WkImage times pZoom; the Zoom size mode then scales the bitmap to fit
    ''' the box. TrueFalse False recentres the box in Panel2, while the wheel handler passes True
    ''' and positions the box itself. The status labels show the original size, the current size and
    ''' the truncated scale.
    ''' </summary>
    Private Sub SizeChangeAndDrawSub(ByVal TrueFalse As Boolean)

        PictureBox4.Width = CInt(WkImage.Width * (pZoom / 100))
        PictureBox4.Height = CInt(WkImage.Height * (pZoom / 100))
        PictureBox4.Image = WkImage
        If TrueFalse = False Then
            PictureBox4.Left = CInt((Panel2.Width - PictureBox4.Width) / 2)
            PictureBox4.Top = CInt((Panel2.Height - PictureBox4.Height) / 2)
        End If
        ssLabel11.Text = " 原ｻｲｽﾞ " & CStr(SrcImage.Width) & "×" & CStr(SrcImage.Height)
        ssLabel12.Text = " 現ｻｲｽﾞ " & CStr(WkImage.Width) & "×" & CStr(WkImage.Height)
        ssLabel13.Text = " 拡大縮小率 " & CStr(Int(sRitsu)) & "%"
    End Sub

    ''' <summary>
    ''' Syori "Get" restores the window from the stored settings, defaulting to the current values;
    ''' "Save" writes them back. The stored bounds are applied only when the stored state is Normal.
    ''' </summary>
    Private Sub frmSizeChange_RegistrySub(ByRef Syori As String)
        Dim ws1 As Integer

        With Me
            Select Case Syori
                Case "Get"
                    ws1 = CInt(GetSetting("TALNOREL_Diary.NP", "PhotoSizeChange", "wState", CStr(CInt(Me.WindowState))))
                    Me.WindowState = CType(ws1, System.Windows.Forms.FormWindowState)
                    If ws1 = FormWindowState.Normal Then
                        Me.Left = CInt(GetSetting("TALNOREL_Diary.NP", "PhotoSizeChange", "meLeft", CStr(Me.Left)))
                        Me.Top = CInt(GetSetting("TALNOREL_Diary.NP", "PhotoSizeChange", "meTop", CStr(Me.Top)))
                        Me.Width = CInt(GetSetting("TALNOREL_Diary.NP", "PhotoSizeChange", "meWidth", CStr(Me.Width)))
                        Me.Height = CInt(GetSetting("TALNOREL_Diary.NP", "PhotoSizeChange", "meHeight", CStr(Me.Height)))
                    End If
                    Me.WindowState = CType(ws1, System.Windows.Forms.FormWindowState)

                Case "Save"
                    SaveSetting("TALNOREL_Diary.NP", "PhotoSizeChange", "wState", CStr(CInt(Me.WindowState)))
                    SaveSetting("TALNOREL_Diary.NP", "PhotoSizeChange", "meLeft", CStr(Me.Left))
                    SaveSetting("TALNOREL_Diary.NP", "PhotoSizeChange", "meTop", CStr(Me.Top))
                    SaveSetting("TALNOREL_Diary.NP", "PhotoSizeChange", "meWidth", CStr(Me.Width))
                    SaveSetting("TALNOREL_Diary.NP", "PhotoSizeChange", "meHeight", CStr(Me.Height))
            End Select
        End With
    End Sub

    'ピクチャーをドラックして移動する
    Dim StartPoint As Point = Point.Empty
    ''' <summary>
    ''' A drag starts only on a left press with the default cursor, and only when the picture is
    ''' larger than Panel2 on at least one axis. StartPoint keeps the grab offset inside the
    ''' picture; Point.Empty means no drag.
    ''' </summary>
    Private Sub PictureBox4_MouseDown(sender As Object, e As MouseEventArgs) Handles PictureBox4.MouseDown
        Dim pic As PictureBox = DirectCast(sender, PictureBox)
        StartPoint = Point.Empty
        If (e.Button And MouseButtons.Left) = MouseButtons.Left AndAlso Me.Cursor = Cursors.Default Then
            If pic.Width > pic.Parent.Width OrElse pic.Height > pic.Parent.Height Then
                StartPoint = New Point(e.X, e.Y)
                Cursor = Cursors.Hand
            End If
        End If
    End Sub
    Private Sub PictureBox4_MouseMove(sender As Object, e As MouseEventArgs) Handles PictureBox4.MouseMove
        Dim pic As PictureBox = DirectCast(sender, PictureBox)
        If (e.Button And MouseButtons.Left) = MouseButtons.Left AndAlso StartPoint <> Point.Empty Then
            ' Subtracting the grab offset from the cursor position in panel coordinates keeps the
            ' grabbed pixel under the pointer.
            Dim Pt As Point = pic.Parent.PointToClient(Cursor.Position) - StartPoint
            ' Each axis moves only when the picture overflows it, and is clamped so no gap opens
            ' at the panel edge. Example: panel 800 wide and picture 1200 wide keep Left between
            ' -400 and 0.
            If pic.Width > pic.Parent.Width Then
                If Pt.X > 0 Then
                    pic.Left = 0
                ElseIf Pt.X + pic.Width < pic.Parent.Width Then
                    pic.Left = pic.Parent.Width - pic.Width
                Else
                    pic.Left = Pt.X
                End If
            End If
            If pic.Height > pic.Parent.Height Then
                If Pt.Y >= 0 Then
                    pic.Top = 0
                ElseIf Pt.Y + pic.Height <= pic.Parent.Height Then
                    pic.Top = pic.Parent.Height - pic.Height
                Else
                    pic.Top = Pt.Y
                End If
            End If
        End If
    End Sub
    Private Sub PictureBox4_MouseUp(sender As Object, e As MouseEventArgs) Handles PictureBox4.MouseUp
        ' Restoring the default cursor lets the next MouseDown start a new drag.
        Cursor = Cursors.Default
        StartPoint = Point.Empty
    End Sub

    '拡大/縮小
    Private Sub PictureBox4_MouseWheel(sender As Object, e As MouseEventArgs) Handles PictureBox4.MouseWheel
        ' Each wheel notch changes pZoom by 3 points. On zoom-in the box is shifted left and up by
        ' half its growth so its centre stays put; for example, width 600 growing to 618 moves
        ' Left 9 pixels left.
        If e.Delta > 0 Then
            '拡大
            pZoom += 3
            ssZoomHi.Text = "ズーム比：" & CStr(Math.Round(pZoom)) & "%"

            Dim w As Integer = PictureBox4.Width, h As Integer = PictureBox4.Height
            Call SizeChangeAndDrawSub(True)

            PictureBox4.Left = CInt(PictureBox4.Left - (PictureBox4.Width - w) / 2)
            PictureBox4.Top = CInt(PictureBox4.Top - (PictureBox4.Height - h) / 2)
        End If
        ' Zoom-out stops once pZoom drops below 10. On each axis the box is centred if it now
        ' fits; otherwise it keeps its centre but is clamped so no gap appears at either panel
        ' edge.
        If e.Delta < 0 AndAlso pZoom >= 10 Then
            '縮小
            pZoom -= 3
            ssZoomHi.Text = "ズーム比：" & CStr(Math.Round(pZoom)) & "%"

            Dim w As Integer = PictureBox4.Width, h As Integer = PictureBox4.Height
            Call SizeChangeAndDrawSub(True)

            Dim leftPos As Integer = CInt(PictureBox4.Left + (w - PictureBox4.Width) / 2)
            Dim rightPos As Integer = leftPos + PictureBox4.Width
            If PictureBox4.Width <= Panel2.Width Then
                PictureBox4.Left = CInt((Panel2.Width - PictureBox4.Width) / 2)
            ElseIf leftPos >= 0 Then
                PictureBox4.Left = 0
            ElseIf rightPos >= Panel2.Width Then
                PictureBox4.Left = leftPos
            Else
                PictureBox4.Left = Panel2.Width - PictureBox4.Width
            End If

            Dim topPos As Integer = CInt(PictureBox4.Top + (h - PictureBox4.Height) / 2)
            Dim bottomPos As Integer = topPos + PictureBox4.Height
            If PictureBox4.Height <= Panel2.Height Then
                PictureBox4.Top = CInt((Panel2.Height - PictureBox4.Height) / 2)
            ElseIf topPos >= 0 Then
                PictureBox4.Top = 0
            ElseIf bottomPos >= Panel2.Height Then
                PictureBox4.Top = topPos
            Else
                PictureBox4.Top = Panel2.Height - PictureBox4.Height
            End If
            PictureBox4.Invalidate()
            Application.DoEvents()
        End If
    End Sub

    ''' <summary>
    ''' Turns off the strip's built-in item tooltips and shows the hovered item's ToolTipText as a
    ''' balloon on the whole strip instead; ToolStrip1_MouseMove switches back when the pointer
    ''' leaves the buttons.
    ''' </summary>
    Private Sub ToolStrip1_MouseEnter_ToolTip(sender As Object, e As EventArgs) Handles tsExit.MouseEnter, tsSave.MouseEnter,
        tsSmall.MouseEnter,
    tsLarge.MouseEnter, tsSize.MouseEnter, tsRight90.MouseEnter, TsOriginal.MouseEnter, tsHelp.MouseEnter
        ToolStrip1.ShowItemToolTips = False
        ToolTip1.AutoPopDelay = 5000
        ToolTip1.IsBalloon = True
        ToolTip1.SetToolTip(ToolStrip1, sender.tooltiptext)
    End Sub

    ''' <summary>
    ''' Moving over the strip off its buttons restores the built-in item tooltips and clears the balloon text.
    ''' </summary>
    Private Sub ToolStrip1_MouseMove(sender As Object, e As MouseEventArgs) Handles ToolStrip1.MouseMove
        If Not TypeOf ToolStrip1.GetItemAt(e.Location) Is ToolStripButton Then
            ToolStrip1.ShowItemToolTips = True
            ToolTip1.SetToolTip(ToolStrip1, "")
        End If
    End Sub

    Private Sub ToolTip1_Popup(sender As Object, e As PopupEventArgs) Handles ToolTip1.Popup
        ' Forces every balloon to a fixed 500×50 size, whatever the length of its text.
        e.ToolTipSize = New Size(500, 50)
    End Sub

End Class
End Namespace
