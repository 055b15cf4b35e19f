' Shows a photo handed over by a parent form at three preview sizes, lets the user turn, trim,
' brighten or restore it, and pastes the chosen size as a scaled bitmap into a rich text box of
' that parent. The constructor keeps the parent in one of four typed fields chosen by the id
' string, and each later paste or parent call branches on that same id. Each edit replaces
' photoImage and calls PhotoDrawSub, which copies it, applies any pending quarter turn, sizes and
' lays out the three boxes and recenters the form. Shown makes the first draw and only then
' enables pasting, and Closing clears saved window settings and restores a Main parent.
Option Explicit On

Imports Microsoft.Win32
Imports LorraRia
Imports PelreNix.NX
Imports BrineDor.NX
Imports TRZR_Help.NX
Namespace VelbeVan.NX

Public Class frmPhotoRtbPaste
    ''' <summary>
    ''' Becomes True only after Shown's width check passes; until then the size buttons do nothing.
    ''' </summary>
    Dim LoadSw As Boolean = False
    Dim OyaFormSave As Form
    Dim OyaIdSave As String
    Dim OyaForm1 As TRZR_Diary.NX.Form1
    Dim OyaForm2 As frmStrTemplate
    Dim OyaForm3 As SyviLia.NX.Form1
    Dim OyaForm4 As WelroZo.NX.Form1
    ''' <summary>
    ''' Holds 0 or 90; PhotoDrawSub turns the copy when it sees 90 and resets it to 0.
    ''' </summary>
    Dim kakudo As Integer
    ''' <summary>
    ''' The photo as it stood when the constructor finished; TsOriginal copies it back into
    ''' photoImage.
    ''' </summary>
    Dim orgImgData As Image
    Dim photoImage As Image
    Dim tmpImgData As Image
    ''' <summary>
    ''' Pointer position, in the pressed control's client coordinates, at the left-button press that
    ''' starts a drag.
    ''' </summary>
    Dim mousepoint As Point
    Dim ShownSw As Boolean = False

    Public Sub New(ByRef OyaForm As Form, ByVal OyaId As String, cmdPicImagePro As Image)

        ' この呼び出しはデザイナーで必要です。
        InitializeComponent()

        CommonInitializeSub(Me)

        OyaFormSave = OyaForm
        OyaIdSave = OyaId

        '親ウィンドウからの参照を設定する
        Select Case OyaIdSave
            ' An id outside these four leaves every typed parent field Nothing, so Load and
            ' Closing skip the parent and a size button pastes nothing.
            Case "Main"
                OyaForm1 = CType(OyaForm, TRZR_Diary.NX.Form1)
            Case "StrTemplate"
                OyaForm2 = CType(OyaForm, frmStrTemplate)
            Case "Memo"
                OyaForm3 = CType(OyaForm, SyviLia.NX.Form1)
            Case "MyPhrase"
                OyaForm4 = CType(OyaForm, WelroZo.NX.Form1)
        End Select

        Try
            photoImage = cmdPicImagePro

            ' Get the PropertyItem with PropertyTagOrientation from it.
            Dim rotator As New PhotoRotate
            Call rotator.PhotoRotate(photoImage)

            'コピー元の写真の EXIF 情報(撮影日時)をコピー先の写真にコピー
            Dim exifInfoSet = New ExifInfo
            exifInfoSet.SetAllExifInfo(cmdPicImagePro, photoImage)
        Catch ex As Exception
            ' Any failure while turning or copying EXIF data swaps in the bundled loadFail
            ' picture, so the form still opens with something to show.
            photoImage = My.Resources.loadFail
        End Try

        ' orgImgData and photoImage refer to the same Image object here; PhotoDrawSub turns a copy.
        orgImgData = photoImage

    End Sub

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The stored setting is written into the shared DarkMode before the colours are applied,
        ' defaulting to light when nothing is saved.
        DarkMode = CBool(GetSetting("TALNOREL_Diary.NP", "StartUp", "DarkMode", "False"))

        Call (New LorraRia.DarkMode).ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)

        Me.DoubleBuffered = True

        TsLabel1.Text = ""

        BackColor = BaseMiddleColor2

        ' Only a Main parent is told that this window is open and has its tsPhotoPaste item
        ' disabled; Closing undoes both.
        If OyaIdSave = "Main" Then
            OyaForm1.ModeLessCtrSub(False)

            OyaForm1.tsPhotoPaste.Enabled = False
        End If

    End Sub

    Private Sub Form1_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Mono raises Shown again when PhotoDrawSub makes the form visible inside this handler; only
        ' the first call runs.
        If ShownSw Then Exit Sub
        ShownSw = True

        kakudo = 0
        ' 図の再描画
        Call PhotoDrawSub()

        ' Width is the three box widths plus 64. A 4000x1000 photo gives boxes 240, 480 and 720
        ' wide, so the form is 1504 wide and is closed on a 1366-wide screen.
        If Me.Width > Screen.PrimaryScreen.Bounds.Width Then
            MsgBox("写真の縦横サイズの比率が大きすぎるため処理を継続できません。" & vbCrLf &
               "縦横サイズの比率を小さくしてやり直して下さい。", MsgBoxStyle.Critical, "徒然Diary.NX")
            Me.Close()
        Else
            Me.Label1.Select()

            LoadSw = True
        End If

    End Sub

    Private Sub Form1_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

        Try
            ' This is where SaveSetting keeps the PhotoRtbPaste section; passing False means
            ' missing values or subkeys raise no error, and any other error is swallowed so
            ' closing goes on.
            Dim regkey As RegistryKey = Registry.CurrentUser.OpenSubKey _
            ("Software\VB And VBA Program Settings\TALNOREL_Diary.NP\PhotoRtbPaste", True)
            If regkey IsNot Nothing Then
                regkey.DeleteValue("windowLocation", False)
                regkey.DeleteValue("windowStatus", False)
                regkey.Close()
            End If

            Dim regkey2 As RegistryKey = Registry.CurrentUser.OpenSubKey _
                ("Software\VB And VBA Program Settings\TALNOREL_Diary.NP", True)
            If Not regkey2 Is Nothing Then
                regkey2.DeleteSubKey("PhotoRtbPaste", False)
                regkey2.Close()
            End If
        Catch ex As Exception

        End Try

        If OyaIdSave = "Main" Then
            OyaForm1.ModeLessCtrSub(True)

            OyaForm1.tsPhotoPaste.Enabled = True
        End If

        Dim f As Form
        ' Only the first open form named frmHelp is closed before the handler leaves.
        For Each f In Application.OpenForms
            If f.Name = "frmHelp" Then
                f.Close()
                Exit Sub
            End If
        Next

    End Sub

    Private Sub ToolStrip1_MouseEnter(sender As Object, e As EventArgs) _
            Handles TsHelp.MouseEnter, TsTo90.MouseEnter, TsTrimming.MouseEnter,
                    TsExit.MouseEnter, TsOriginal.MouseEnter, TsBrightDark.MouseEnter
        Me.Cursor = Cursors.Hand
        ' This form takes focus while the pointer is over a toolbar button, and the leave handler
        ' hands focus back to the parent so typing goes there again.
        Me.Focus()
    End Sub

    Private Sub ToolStrip1_MouseLeave(sender As Object, e As EventArgs) _
            Handles TsHelp.MouseLeave, TsTo90.MouseLeave, TsTrimming.MouseLeave,
                    TsExit.MouseLeave, TsOriginal.MouseLeave, TsBrightDark.MouseLeave

        Me.Cursor = Cursors.Default
        OyaFormSave.Focus()
    End Sub

    Private Sub ToolStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) _
                                    Handles ToolStrip1.ItemClicked
        Dim selectKey As String = e.ClickedItem.Name
        Select Case selectKey
            Case "TsExit"
                ' Clearing the photo first leaves nothing to paste once the form is gone.
                photoImage = Nothing

                Me.Close()

            Case "TsOriginal"
                ' PhotoDrawSub works on a copy, so the untouched orgImgData can be reused any
                ' number of times.
                photoImage = orgImgData
                kakudo = 0

                Call PhotoDrawSub()

            Case "TsTo90"
                kakudo = 90

                Call PhotoDrawSub()

            Case "TsTrimming"
                ' Kept so a trim that makes the form too wide for the screen can be undone.
                Dim holdImage As Image = photoImage

                ' Declared As Object, so updateLink and imageLink are resolved late, at run time;
                ' the result is read straight after construction.
                Dim frmTrimming As Object = New frmTrimming(0, 0, photoImage, False)
                If frmTrimming.updateLink Then
                    photoImage = frmTrimming.imageLink
                    Call PhotoDrawSub()

                    If Me.Width > Screen.PrimaryScreen.Bounds.Width Then
                        MsgBox("写真の縦横サイズの比率が大きすぎるため処理を継続できません。" & vbCrLf &
                    "トリミングをやり直して下さい。", MsgBoxStyle.Critical, "徒然Diary.NX")
                        photoImage = holdImage
                        Call PhotoDrawSub()
                    End If
                End If

            Case "TsBrightDark"
                Dim frmBrightDark As Object = New frmBrightDark(photoImage)
                If frmBrightDark.updateLink Then
                    photoImage = frmBrightDark.imageLink
                    Call PhotoDrawSub()
                End If

            Case "TsHelp"
                Dim frmHelp As New frmHelp With {
                    .cmdLinkAddress = "Input.htm#0025"
                }
                frmHelp.Show(Me)

        End Select

    End Sub
    Private Sub Form1_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Keys.Escape Then
            photoImage = Nothing

            Me.Close()

        End If

    End Sub

    Private Sub SmallButton_Click(sender As Object, e As EventArgs) _
            Handles SmallButton.Click, MiddleButton.Click, LargeButton.Click
        ' Clicks before the first successful draw, or after a failed width check, are ignored.
        If LoadSw Then

            Dim tmpImage As Image = Nothing
            ' The pasted bitmap takes the size of the matching preview box, for example 90x60 for
            ' a 3000x2000 photo with the small button.
            Select Case CType(sender, Button).Name
                Case "SmallButton"
                    tmpImage = New Bitmap(photoImage, PictureBox1.Width, PictureBox1.Height)
                Case "MiddleButton"
                    tmpImage = New Bitmap(photoImage, PictureBox2.Width, PictureBox2.Height)
                Case "LargeButton"
                    tmpImage = New Bitmap(photoImage, PictureBox3.Width, PictureBox3.Height)
            End Select

            Select Case OyaIdSave
                Case "Main"
                    ' With no active control, or the Topics1 control, a message is shown and this
                    ' form stays open so the user can move the cursor and try again.
                    If OyaForm1.ActiveCtl IsNot Nothing Then

                        If OyaForm1.ActiveCtl.Name <> "Topics1" Then
                            Dim imagePaster As New PasteImageIntoRtb
                            Call imagePaster.PasteImageIntoRtb(OyaForm1.ActiveCtl, tmpImage)

                            OyaForm1.ActiveCtl.Focus()

                            Me.Close()
                        Else
                            MsgBox("トピックスには貼り付けできません", MsgBoxStyle.Information, "徒然Diary.NX")
                            Exit Sub
                        End If
                    Else
                        MsgBox("マウスカーソルを、本文、徒然ボードのいずれかに置いて下さい", MsgBoxStyle.Information, "徒然Diary.NX")
                        Exit Sub
                    End If
                Case "StrTemplate"
                    Dim imagePaster As New PasteImageIntoRtb
                    ' StrTemplate and Memo parents always receive the image in their RichTextBox1.
                    Call imagePaster.PasteImageIntoRtb(OyaForm2.RichTextBox1, tmpImage)

                    Me.Close()
                Case "Memo"
                    Dim imagePaster As New PasteImageIntoRtb
                    Call imagePaster.PasteImageIntoRtb(OyaForm3.RichTextBox1, tmpImage)

                    Me.Close()
                Case "MyPhrase"
                    ' Any error pasting into the MyPhrase parent's active control only shows a
                    ' message and keeps this form open.
                    Try

                        Dim imagePaster As New PasteImageIntoRtb
                        Call imagePaster.PasteImageIntoRtb(OyaForm4.ActiveControl, tmpImage)

                        Me.Close()
                    Catch ex As Exception
                        MsgBox("マウスカーソルを入力域に置いて下さい", MsgBoxStyle.Information, "徒然Diary.NX")
                    End Try

            End Select

        End If

    End Sub
    '描画サブ
    Private Sub PhotoDrawSub()
        ' A copy is turned: libgdiplus crashes turning a decoded photo once it has been drawn, and
        ' the photo kept in orgImgData stays as it came for TsOriginal.
        tmpImgData = New Bitmap(photoImage)
        ' TsTo90 sets kakudo to 90 for one quarter turn clockwise. The turned copy becomes
        ' photoImage, so kakudo goes back to 0 and later redraws (trimming, brightness) keep it.
        If kakudo = 90 Then
            tmpImgData.RotateFlip(RotateFlipType.Rotate90FlipNone)
            kakudo = 0
        End If
        photoImage = tmpImgData

        'すべてのコントロールを一時的に非表示にする
        Me.Visible = False

        ' The short side of each box becomes 60, 120 or 180 and the long side is scaled to keep
        ' the photo's proportions.
        Call PicBoxSizeSetSub(60, photoImage, PictureBox1)
        Call PicBoxSizeSetSub(120, photoImage, PictureBox2)
        Call PicBoxSizeSetSub(180, photoImage, PictureBox3)

        ' Boxes run left to right with 12-pixel margins and gaps.
        PictureBox1.Left = 12
        PictureBox2.Left = PictureBox1.Right + 12
        PictureBox3.Left = PictureBox2.Right + 12

        ' 実際の高さ
        Dim pasteHeight = 40

        ' Tops are offset so all bottoms line up with PictureBox3; heights 60, 120 and 180 give
        ' tops 160, 100 and 40, all ending at 220.
        PictureBox1.Top = pasteHeight + (PictureBox3.Height - PictureBox1.Height)
        PictureBox2.Top = pasteHeight + (PictureBox3.Height - PictureBox2.Height)
        PictureBox3.Top = pasteHeight

        ' The small button is 6 pixels wider than its box and shifted 3 left so it stays centred;
        ' all three buttons sit 8 pixels below the shared bottom edge.
        SmallButton.Width = PictureBox1.Width + 6
        SmallButton.Left = PictureBox1.Left - 3
        SmallButton.Top = PictureBox1.Bottom + 8

        MiddleButton.Width = PictureBox2.Width
        MiddleButton.Left = PictureBox2.Left
        MiddleButton.Top = PictureBox1.Bottom + 8

        LargeButton.Width = PictureBox3.Width
        LargeButton.Left = PictureBox3.Left
        LargeButton.Top = PictureBox1.Bottom + 8

        PictureBox1.Image = tmpImgData
        PictureBox2.Image = tmpImgData
        PictureBox3.Image = tmpImgData

        ' With the largest box 180 high the form is 310 high; the width adds four 12-pixel margins
        ' and 16 more.
        Me.Height = PictureBox3.Height + 130
        Me.Width = PictureBox1.Width + PictureBox2.Width +
                        PictureBox3.Width + 48 + 16

        ' Pending window messages are handled so the new size is in place before the form is
        ' centred.
        Application.DoEvents()

        ' Centring is on the primary screen; a form wider than the screen gets a negative Left,
        ' which Shown and the trim case then reject.
        Me.Left = (Screen.PrimaryScreen.Bounds.Width - Me.Width) / 2
        Me.Top = (Screen.PrimaryScreen.Bounds.Height - Me.Height) / 2

        'コントロールを再表示
        Me.Visible = True

    End Sub
    Private Sub PicBoxSizeSetSub(Siz As Integer, Img As Image, ByRef PicBox As PictureBox)

        ' A square photo falls to the False branch, so its width is set to Siz and its height
        ' comes out equal.
        Select Case (Img.Width > Img.Height)
            Case True
                '選択中の撮影データの横幅＞縦幅なら
                PicBox.Height = Siz
                ' For a 4000x1000 photo and Siz 60: 4000 * (60 / 1000) = 240 wide; the Double
                ' result is rounded into the Integer property.
                PicBox.Width = Img.Width * (Siz / Img.Height)
            Case False
                '選択中の写真の縦横が「縦幡≧横幅」なら、画像の幅で計算する
                PicBox.Width = Siz
                PicBox.Height = Img.Height * (Siz / Img.Width)
        End Select

    End Sub
    Private Sub Form1_MouseDown(ByVal sender As Object,
                ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown, Panel1.MouseDown

        ' Both the form and Panel1 start a drag.
        If (e.Button And MouseButtons.Left) = MouseButtons.Left Then
            mousepoint = New Point(e.X, e.Y)
            Me.Cursor = Cursors.Hand
        End If

    End Sub

    Private Sub Form1_MouseMove(ByVal sender As Object,
                ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove, Panel1.MouseMove
        If (e.Button And MouseButtons.Left) = MouseButtons.Left Then
            ' Press and move come from the same control during a drag, so the difference of their
            ' client coordinates is how far to move the window.
            Me.SetDesktopLocation(Me.Left + e.X - mousepoint.X, Me.Top + e.Y - mousepoint.Y)
        End If
    End Sub


    Private Sub Form1_MouseUp(ByVal sender As Object,
                ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp, Panel1.MouseUp
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub ToolStrip1Button_MouseEnter(sender As Object, e As EventArgs) _
            Handles TsExit.MouseEnter, TsOriginal.MouseEnter, TsTo90.MouseEnter,
                    TsTrimming.MouseEnter, TsBrightDark.MouseEnter, TsHelp.MouseEnter

        ' The strip's own item tooltips are switched off and the hovered button's ToolTipText is
        ' shown as a balloon on the whole strip for up to 5 seconds.
        ToolStrip1.ShowItemToolTips = False

        ToolTip1.IsBalloon = True
        ToolTip1.AutoPopDelay = 5000
        ToolTip1.SetToolTip(ToolStrip1, sender.tooltiptext)

    End Sub
    Private Sub ToolStrip1_MouseMove(sender As Object, e As MouseEventArgs) Handles ToolStrip1.MouseMove

        ' Over empty strip space GetItemAt returns Nothing, which is not a ToolStripButton, so the
        ' balloon text is cleared and the built-in item tooltips come back.
        If Not TypeOf ToolStrip1.GetItemAt(e.Location) Is ToolStripButton Then
            ToolTip1.SetToolTip(ToolStrip1, "")
            ToolStrip1.ShowItemToolTips = True
        End If

    End Sub
    Private Sub ToolTip1_Popup(sender As Object, e As PopupEventArgs) _
                                    Handles ToolTip1.Popup
        Dim ttBaseFontSize As New Font("メイリオ", 30)

        ' The popup is sized from the tip text measured in a 30-point font, so it comes out larger
        ' than the default.
        e.ToolTipSize = TextRenderer.MeasureText(ToolTip1.GetToolTip(e.AssociatedControl), ttBaseFontSize)
    End Sub

End Class
End Namespace
