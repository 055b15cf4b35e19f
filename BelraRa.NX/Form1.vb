' Shows a modal photo viewer for photos passed in as parallel arrays of paths, images and
' tab-separated comments, with a vertical strip of thumbnails beside one large view. The
' constructor builds one thumbnail box per photo and then shows the form modally, so construction
' returns only after the viewer closes. Every way of changing photo (arrow keys, edge arrows,
' thumbnail clicks, the slideshow timer) moves currIndex, loads orgImgData and orgPhotoComment for
' it and calls PhotoDrawSub. PhotoDrawSub scales a clone into the main box, optionally fades it in
' by timer, then shows the caption either statically or as a scrolling label. The mouse wheel
' zooms the main box about its centre, a left drag pans it when it overflows its panel, and the
' window state is saved on close.
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.IO

Imports LorraRia
Imports TALNOREL_PhotoPrint.NX
Imports TRZR_Help.NX
Namespace BelraRa.NX

Public Class Form1
    ''' <summary>
    ''' Stays False until Form1_Shown has finished its first layout, so Resize events raised while
    ''' the form is loading and sizing itself do not try to draw before the thumbnails and
    ''' orgImgData exist.
    ''' </summary>
    Dim LoadSw As Boolean = False

    Dim commandStr As String
    Dim cmdTable() As String
    Dim cmdDataFile As String
    ''' <summary>
    ''' Number of photos, taken from the image array's length; every per-photo array and the
    ''' thumbnail array are sized from it.
    ''' </summary>
    Dim cmdKensu As Integer
    Dim cmdStartIndex As Integer
    ''' <summary>
    ''' Set to 1 in the constructor; Form1_Shown disables the slideshow button only when it is 0.
    ''' </summary>
    Dim cmdNextOk As Integer
    Dim cmdDate As Date        '2024.07.22 Add   

    ''' <summary>
    ''' Index of the photo in the main view; every navigation path wraps it within 0 to cmdKensu - 1
    ''' and uses it to index all per-photo arrays.
    ''' </summary>
    Dim currIndex As Integer
    ''' <summary>
    ''' Display zoom as a whole percentage of the image width, reported in the status bar.
    ''' </summary>
    Dim pZoom As Integer

    ''' <summary>
    ''' Photo now in the main view; its size drives WinFitZoomHi, and PhotoDrawSub works on a clone
    ''' of it.
    ''' </summary>
    Dim orgImgData As Image
    Dim orgPhotoComment As String

    ''' <summary>
    ''' Designer size of the first thumbnail box, kept as the bounding box each thumbnail is fitted
    ''' into.
    ''' </summary>
    Dim PictureBox1IniWidth As Integer
    Dim PictureBox1IniHeight As Integer
    Dim ThumbsHeight As Integer

    ''' <summary>
    ''' Thumbnail boxes, one per photo, in the same order as photoPathTbl, PhotoCmtTbl and
    ''' photoImage.
    ''' </summary>
    Dim PictureBox1() As PictureBox

    Dim photoPathTbl() As String
    Dim PhotoCmtTbl() As String
    Dim photoImage() As Image

    Dim mCtr As Integer

    ''' <summary>
    ''' Fade step counter: the alpha used on each Timer3 tick is this value divided by 100.
    ''' </summary>
    Dim fadeCt1 As Integer
    ''' <summary>
    ''' True when the next PhotoFrameImageDispSub should fade; Resize sets it False so a redraw
    ''' after a resize appears at once.
    ''' </summary>
    Dim fadeSw As Boolean
    ''' <summary>
    ''' Clone of orgImgData fitted into the main box; tmpImgData2 is its copy at the box's exact
    ''' size, used only while fading.
    ''' </summary>
    Dim tmpImgData As Image
    Dim tmpImgData2 As Image

    ''' <summary>
    ''' Off-screen frame and on-screen Graphics shared by PhotoFrameImageDispSub, Timer3_Tick and
    ''' PhotoFadedInOutEngineSub for the duration of one fade.
    ''' </summary>
    Dim fadeBmp As Bitmap
    Dim fadeGr As Graphics

    Dim mStartPoint As New Point
    Dim verticalTop As Integer
    Dim horizontalTop As Integer
    Dim SlideFlag As Boolean = False
    Dim CmtString As String

    ''' <summary>
    ''' Grab offset within the main box for a drag pan; Point.Empty means no drag is in progress.
    ''' </summary>
    Dim StartPoint As Point = Point.Empty

    ''' <summary>
    ''' The four arrays are read by position and are expected to have matching lengths, since every
    ''' index up to cmdKensu - 1 is read from each.
    ''' </summary>
    Public Sub New(ByVal cmdFileNamePro() As String, ByVal cmdPicImagePro() As Image, ByVal cmdTagPro() As String, ByVal cmdStartIndexPro As Integer, ByVal cmdDatePro As Date)
        InitializeComponent()

        RegistryGetSub1()
        RegistryGetSub2()

        Call CommonInitializeSub(Me)
        '基本設定値の読込み

        cmdKensu = cmdPicImagePro.GetUpperBound(0) + 1

        cmdStartIndex = cmdStartIndexPro
        cmdNextOk = 1

        cmdDate = cmdDatePro
        ' The default Date value formats as 0001/01/01, so a caller that passes no real date gets
        ' a blank label.
        SsLabel0.Text = cmdDate.ToString("yyyy/MM/dd")
        If SsLabel0.Text = "0001/01/01" Then SsLabel0.Text = ""

        ' Must run before the loop below, which puts each image into PictureBox1(I).
        Call PictureBox1SetSub()

        ReDim photoPathTbl(cmdKensu - 1)
        ReDim PhotoCmtTbl(cmdKensu - 1)
        ReDim photoImage(cmdKensu - 1)
        For I = 0 To cmdKensu - 1
            Try
                ' Each image is copied into a new Bitmap, and that copy is what the thumbnail, the
                ' main view and printing use from here on.
                PictureBox1(I).Image = New Bitmap(cmdPicImagePro(I))
                photoImage(I) = PictureBox1(I).Image

                'Exif情報の取得
                Dim exInfo As New LorraRia.ExifInfo
                exInfo.SetAllExifInfo(cmdPicImagePro(I), photoImage(I))

            Catch ex As Exception
                ' A photo that cannot be copied or read is shown with the load-failure picture
                ' instead, and the loop moves on.
                PictureBox1(I).Image = My.Resources.loadFail
                photoImage(I) = My.Resources.loadFail

            End Try

            photoPathTbl(I) = cmdFileNamePro(I)
            PhotoCmtTbl(I) = cmdTagPro(I)

        Next I

        ' The form is shown modally from inside the constructor, so New returns only after the
        ' viewer has been closed.
        Me.ShowDialog()
    End Sub

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.BackColor = IIf(DarkMode, BaseMiddleColor, Color.Gray)
        DarkMode = GetSetting("TALNOREL_Diary.NP", "StartUp", "DarkMode", "False")

        Dim objDarkMode As New LorraRia.DarkMode
        objDarkMode.ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)

        If DarkMode = True Then
            Panel1.BackColor = BaseMiddleColor2
            Panel2.BackColor = BaseMiddleColor
            PictureBox4.BackColor = Color.White
            PictureBox5.BackColor = Color.White
            tsLabel8.ForeColor = Color.Red
        End If

        SlideFlag = False

        Timer1.Enabled = False
        Timer4.Enabled = False
        ssLabel1.Text = ""
        ssLabel2.Text = ""
        ssLabel3.Text = ""
        ssLabel4.Text = ""
        ssLabel5.Text = ""
        Label1.Text = ""

        ' Reparenting Label2 to the main picture makes its coordinates relative to the photo,
        ' which CmtDispSub and Timer4_Tick rely on when sliding the caption across it.
        Label2.Parent = PictureBox6
        Label2.Text = ""
        Label2.Visible = False
        tsLabel8.Text = ""
        tsLabel1.Text = ""
        tsLabel2.Text = ""
        tsLabel3.Text = ""
        tsLabel4.Text = ""
        tsLabel5.Text = ""
        tsLabel6.Text = ""

        PictureBox6.SizeMode = PictureBoxSizeMode.Zoom

        SlideShow1.Visible = False
        SlideShow2.Visible = False
        SlideShow_Anime.Visible = False

        ' A slideshow needs at least two photos.
        If cmdKensu < 2 Then
            tsSlide.Enabled = False
        End If

        ' A saved width of 0 means no saved window size; the form then takes 95 percent of the
        ' primary working area and is centred, so a 1920×1040 area gives 1824×988 at (48, 26).
        If windowSize.Width = 0 Then
            Me.Size = New System.Drawing.Size(Screen.PrimaryScreen.WorkingArea.Width * 0.95, Screen.PrimaryScreen.WorkingArea.Height * 0.95)
            Me.Location = New System.Drawing.Point((Screen.PrimaryScreen.WorkingArea.Width - Me.Width) / 2, (Screen.PrimaryScreen.WorkingArea.Height - Me.Height) / 2)
        Else
            Me.WindowState = windowStatus
            Me.Size = windowSize
            Me.Location = windowLocation
        End If
        ' Hidden after the resize, since Mono leaves a hidden anchored control where it was.
        Panel2.Visible = False
        PictureBox4.Visible = False
        PictureBox5.Visible = False

    End Sub

    Private Sub Form1_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' Refits the photo to the new panel size without a fade, then restacks the thumbnails for
        ' the new strip width.
        If LoadSw Then
            pZoom = WinFitZoomHi()
            fadeSw = False

            Call PhotoDrawSub()
            Call ThumbsPositioningSub()

            ' スクロールバーを含めて再描画
            Me.Invalidate()

        End If

    End Sub

    Public Sub StatusStrip1_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles StatusStrip1.Paint
        Dim objGradation As New LorraRia.Gradation
        objGradation.ControlGradation(StatusStrip1, e.Graphics, BaseMiddleColor, BaseLightColor, SystemColors.Control, 1)

    End Sub

    Private Sub Form1_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        ' 按下連打対策
        If cmdNextOk = 0 Then
            tsSlide.Enabled = False

        End If

        ' With no photos the viewer reports that and closes at once.
        If cmdKensu = 0 Then
            MsgBox("閲覧対象の写真が存在しません", vbInformation + vbOKOnly, "徒然Diary.NX")
            Me.Close()
        Else
            ' A start index past the last photo falls back to 0; with 5 photos and a start index
            ' of 7, the first photo is shown.
            currIndex = IIf(cmdKensu - 1 < cmdStartIndex, 0, cmdStartIndex)

            ' Thumbnails must be sized before they are positioned, because ThumbsPositioningSub
            ' stacks them by their fitted heights.
            Call ThumbsSizeSetSub()
            Call ThumbsPositioningSub()

            Panel2.AutoScrollMargin = New Size(20, 0)
            Panel2.ScrollControlIntoView(PictureBox1(currIndex))

            orgImgData = photoImage(currIndex)
            orgPhotoComment = PhotoCmtTbl(currIndex)

            If Not orgImgData Is Nothing Then
                pZoom = WinFitZoomHi()
                fadeSw = True

                Call PhotoDrawSub()
            End If

            Panel2.Visible = True
        End If

        ' From here on Resize events refit and redraw the photo.
        LoadSw = True

        PictureBox6.Focus()
        Me.BringToFront()


    End Sub

    Private Sub Form1_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles Me.Closing

        ' The window state, the size as "width,height" and the location as "left,top" are saved
        ' for the next opening.
        SaveSetting("TALNOREL_Diary.NP", "PhotoViewer", "windowStatus", CInt(Me.WindowState))
        SaveSetting("TALNOREL_Diary.NP", "PhotoViewer", "windowSize", Me.Width & "," & Me.Height)
        SaveSetting("TALNOREL_Diary.NP", "PhotoViewer", "windowLocation", Me.Left & "," & Me.Top)

        ' Both timers are stopped so no slideshow or caption tick runs against a closing form.
        Timer1.Enabled = False
        Timer4.Enabled = False

        Dim frm As Form
        ' Closes the first open form named frmHelp, such as the help window opened from the
        ' toolbar.
        For Each frm In Application.OpenForms
            If frm.Name = "frmHelp" Then
                frm.Close()
                Exit Sub
            End If
        Next

    End Sub

    Private Sub Form1_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                Me.Close()

            Case Keys.Left
                ' keyDownで左が呼ばれるとエラーなので　/ It'll be error so Left key event only
                If SlideFlag = True Then Exit Sub

                ' Left maps to the backward step (1) of doBackNextSub and Right to the forward
                ' step (2); the key press is suppressed so no other control also handles it.
                Call doBackNextSub(1)
                e.SuppressKeyPress = True

            Case Keys.Right
                ' keyDownで右が呼ばれるとエラーなので　/ It'll be error so Right key event only
                If SlideFlag = True Then Exit Sub

                Call doBackNextSub(2)
                e.SuppressKeyPress = True

        End Select

    End Sub

    ''' <summary>
    ''' This handler and ToolStrip1_MouseEnter_ToolTip both run on the same MouseEnter events.
    ''' </summary>
    Private Sub ToolStrip1_MouseEnter(sender As System.Object, e As System.EventArgs) Handles tsSlide.MouseEnter,
                                                                                              tsTool.MouseEnter,
                                                                                              tsPrint.MouseEnter,
                                                                                              tsHelp.MouseEnter,
                                                                                              tsExit.MouseEnter

        Me.Cursor = Cursors.Hand

    End Sub

    Private Sub ToolStrip1_MouseLeave(sender As Object, e As System.EventArgs) Handles tsSlide.MouseLeave,
                                                                                              tsTool.MouseLeave,
                                                                                              tsPrint.MouseLeave,
                                                                                              tsHelp.MouseLeave,
                                                                                              tsExit.MouseLeave
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Dispatches by the clicked item's Name, so renaming a toolbar item breaks its action.
    ''' </summary>
    Private Sub ToolStrip1_ItemClicked(sender As System.Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked
        Select Case e.ClickedItem.Name
            Case "tsExit"
                Me.Close()

            Case "tsSlide"
                Call doSlideSub()

            Case "tsPrint"
                ' 表示画像優先 / Now disp pic
                tsPrint.Checked = True

                ' Printing is given the unscaled orgImgData, its comment and the form's date, and
                ' the checked state marks the button while the modal print dialog is open.
                Dim objPhotoPrint As New TALNOREL_PhotoPrint.NX.frmSinglePrint
                With objPhotoPrint
                    .cmdImgTypePro = 0
                    .cmdImageDataPro = orgImgData                   ' 切り出し終了後の画像
                    ' ここは表示コメントを渡す（タブ区切り）
                    .cmdCommentDataPro = orgPhotoComment                     ' Comment 
                    .cmdDatePro = Me.cmdDate                        ' 写真の撮影日付 / Photo Date
                    .ShowDialog()
                    .Dispose()

                End With

                tsPrint.Checked = False

            Case "tsTool"
                tsTool.Checked = True

                Dim fTool As New frmTool
                ' The tool dialog is modal, so the button stays checked until it closes.
                fTool.ShowDialog(Me)
                fTool.Dispose()

                tsTool.Checked = False

            Case "tsHelp"
                ' Help is modeless and owned by this form; Form1_Closing closes it by name.
                Dim frmHelp As New TRZR_Help.NX.frmHelp
                frmHelp.cmdLinkAddress = "Photo.htm#0040"
                frmHelp.Show(Me)

        End Select


    End Sub

    ''' <summary>
    ''' Toggles the slideshow: while it runs, printing, tools and thumbnail clicks are disabled and
    ''' Timer1 advances the photo every dispCycle seconds; the button image is swapped using the
    ''' hidden SlideShow1 and SlideShow_Anime pictures.
    ''' </summary>
    Private Sub doSlideSub()
        SlideFlag = Not SlideFlag

        tsPrint.Enabled = Not SlideFlag
        tsTool.Enabled = Not SlideFlag

        For I = 0 To cmdKensu - 1
            PictureBox1(I).Enabled = Not SlideFlag
        Next

        If SlideFlag = False Then
            tsSlide.Image = SlideShow1.Image
            tsSlide.ToolTipText = "スライドショー開始"

            Timer1.Enabled = False

        Else
            ' dispCycle is in seconds, while Timer1.Interval is in milliseconds.
            Timer1.Interval = dispCycle * 1000
            tsSlide.Image = SlideShow_Anime.Image
            tsSlide.ToolTipText = "スライドショー停止"
            mCtr = 0
            Timer1.Enabled = True

            ' The edge arrows are hidden, and the mouse-move handlers keep them hidden while
            ' SlideFlag is True.
            PictureBox4.Visible = False
            PictureBox5.Visible = False

        End If

    End Sub

    ''' <summary>
    ''' Advances one photo with wrap-around, moving the 3D border from the old thumbnail to the new
    ''' one and scrolling it into view.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer1.Tick

        PictureBox1(currIndex).BorderStyle = BorderStyle.None

        currIndex = currIndex + 1
        If currIndex > cmdKensu - 1 Then
            currIndex = 0
        End If

        orgImgData = photoImage(currIndex)
        orgPhotoComment = PhotoCmtTbl(currIndex)

        If Not orgImgData Is Nothing Then
            pZoom = WinFitZoomHi()
            fadeSw = True
            Call PhotoDrawSub()

            Panel2.ScrollControlIntoView(PictureBox1(currIndex))
            PictureBox1(currIndex).BorderStyle = BorderStyle.Fixed3D

        End If

        ' Re-reading dispCycle on each tick means a changed setting applies from the next step.
        Me.Timer1.Interval = dispCycle * 1000
        mCtr = 0

    End Sub

    ''' <summary>
    ''' Shows the back arrow when the pointer is within 100 px of the panel's left edge and the next
    ''' arrow within 100 px of its right edge, except during a slideshow.
    ''' </summary>
    Private Sub Panel1_MouseMove(sender As Object, e As MouseEventArgs) Handles Panel1.MouseMove
        If SlideFlag = False Then
            PictureBox4.Visible = IIf(e.X < 100 And e.X > PictureBox4.Left, True, False)
            PictureBox5.Visible = IIf((Panel1.Width - e.X) < 100 And e.X < PictureBox5.Right, True, False)
        End If

    End Sub

    Private Sub PictureBoX6_MouseMove_NextBack(sender As Object, e As MouseEventArgs) Handles PictureBox6.MouseMove
        If SlideFlag = False Then
            ' The same edge test, with pointer coordinates converted from the main picture to the
            ' panel by adding its Left; this runs alongside PictureBox6_MouseMove_Scroll.
            PictureBox4.Visible = IIf(PictureBox6.Left + e.X < 100, True, False)
            PictureBox5.Visible = IIf(Panel1.Width - e.X - PictureBox6.Left < 100, True, False)
        End If

    End Sub

    Private Sub PictureBox5_MouseClick(sender As Object, e As MouseEventArgs) Handles PictureBox5.MouseClick
        Call doBackNextSub(2)

    End Sub

    Private Sub PictureBox4_MouseClick(sender As Object, e As MouseEventArgs) Handles PictureBox4.MouseClick
        Call doBackNextSub(1)

    End Sub

    ''' <summary>
    ''' Index 1 steps back and 2 steps forward, wrapping at both ends; with 4 photos, stepping back
    ''' from 0 gives 3. Any other value leaves currIndex unchanged and nothing is redrawn.
    ''' </summary>
    Private Sub doBackNextSub(ByRef Index As Integer)
        ' Stops a caption that is still scrolling for the previous photo.
        If Timer4.Enabled = True Then
            Timer4.Enabled = False
        End If

        Dim preIndex As Integer = currIndex
        Select Case Index
            Case 1
                currIndex = currIndex - 1
                If currIndex < 0 Then currIndex = cmdKensu - 1

            Case 2
                currIndex = currIndex + 1
                If currIndex > cmdKensu - 1 Then currIndex = 0

        End Select

        ' With a single photo both directions wrap back to the same index, so nothing is redrawn.
        If Not currIndex = preIndex Then
            orgImgData = photoImage(currIndex)
            orgPhotoComment = PhotoCmtTbl(currIndex)

            If Not IsNothing(orgImgData) Then
                pZoom = WinFitZoomHi()
                fadeSw = True
                Call PhotoDrawSub()

                Panel2.ScrollControlIntoView(PictureBox1(currIndex))
                PictureBox1(preIndex).BorderStyle = BorderStyle.None
                PictureBox1(currIndex).BorderStyle = BorderStyle.Fixed3D

            End If
        End If

    End Sub

    ''' <summary>
    ''' Wired to every thumbnail's Click in PictureBox1SetSub; the photo index is parsed from the
    ''' last three characters of the thumbnail's name, so "PictureBox1_012" selects photo 12.
    ''' </summary>
    Private Sub PictureBox1_MouseClick(sender As Object,
                                       e As System.Windows.Forms.MouseEventArgs)

        ' 左クリック時のみ動作をする。
        If (e.Button And Windows.Forms.MouseButtons.Left) = Windows.Forms.MouseButtons.Left Then
            If Timer4.Enabled = True Then
                Timer4.Enabled = False
            End If

            PictureBox1(currIndex).BorderStyle = BorderStyle.None
            ' Relies on the "000" name format given in PictureBox1SetSub and on the designer box
            ' being named PictureBox1_000.
            currIndex = Strings.Right(sender.name, 3)

            ' 下□枠のみだとサイズを取りすぎてサムネイルが見えないので
            orgImgData = photoImage(currIndex)
            orgPhotoComment = PhotoCmtTbl(currIndex)

            If Not orgImgData Is Nothing Then
                pZoom = WinFitZoomHi()
                fadeSw = True

                Call PhotoDrawSub()

                CType(sender, PictureBox).BorderStyle = BorderStyle.Fixed3D

            End If

            Panel2.ScrollControlIntoView(PictureBox1(currIndex))

        End If

    End Sub

    ''' <summary>
    ''' Shows a half-opacity copy of the thumbnail as a hover effect; MouseLeave restores the shared
    ''' image.
    ''' </summary>
    Private Sub PictureBox1_MouseEnter(sender As Object, e As EventArgs)
        Dim Index As Integer = Strings.Right(sender.name, 3)

        Dim objSetImageOpacity As New LorraRia.SetImageOpacity
        CType(sender, PictureBox).Image = objSetImageOpacity.SetImageOpacity(photoImage(Index), 0.5F)
        objSetImageOpacity.Dispose()

    End Sub
    Private Sub PictureBox1_MouseLeave(sender As Object, e As EventArgs)
        Dim Index As Integer = Strings.Right(sender.name, 3)

        Dim oldImg As Image = CType(sender, PictureBox).Image
        CType(sender, PictureBox).Image = photoImage(Index)
        ' The hover copy is disposed only when it is not the shared photoImage entry, which the
        ' main view and other code still use.
        If oldImg IsNot Nothing AndAlso oldImg IsNot photoImage(Index) Then oldImg.Dispose()

    End Sub

    ''' <summary>
    ''' Slot 0 is the designer's PictureBox1_000, whose size is also stored as the thumbnail bounds;
    ''' the others copy its size, size mode, border and cursor, are named with a three-digit index
    ''' and are added to Panel2.
    ''' </summary>
    Private Sub PictureBox1SetSub()
        ReDim PictureBox1(cmdKensu - 1)
        For I = 0 To cmdKensu - 1
            If I = 0 Then
                PictureBox1IniWidth = PictureBox1_000.Width
                PictureBox1IniHeight = PictureBox1_000.Height

                PictureBox1(0) = PictureBox1_000

            Else
                PictureBox1(I) = New System.Windows.Forms.PictureBox
                With PictureBox1(I)
                    .Name = "PictureBox1_" & I.ToString("000")

                    .Size = New System.Drawing.Size(PictureBox1(0).Width, PictureBox1(0).Height)
                    .SizeMode = PictureBox1(0).SizeMode
                    .BorderStyle = PictureBox1(0).BorderStyle
                    .Cursor = PictureBox1(0).Cursor

                    Panel2.Controls.Add(PictureBox1(I))

                End With
            End If
            AddHandler PictureBox1(I).Click, AddressOf PictureBox1_MouseClick
            AddHandler PictureBox1(I).MouseEnter, AddressOf PictureBox1_MouseEnter
            AddHandler PictureBox1(I).MouseLeave, AddressOf PictureBox1_MouseLeave

        Next I

    End Sub

    ''' <summary>
    ''' Fits each photo into the thumbnail bounds, attaches a tooltip with its comment split into
    ''' lines at each tab, and totals the heights plus 6 px gaps; a failure reports the file name
    ''' and continues with the next photo.
    ''' </summary>
    Private Sub ThumbsSizeSetSub()
        ThumbsHeight = 0
        For I = 0 To cmdKensu - 1
            Try
                Dim objPhotoSizeFit As New PhotoSizeFit
                objPhotoSizeFit.PhotoSizeFit(photoImage(I), PictureBox1(I), PictureBox1IniWidth, PictureBox1IniHeight)
                PictureBox1(I).Image = photoImage(I)
                Call ToolTip1.SetToolTip(PictureBox1(I), Replace(PhotoCmtTbl(I), vbTab, vbCrLf))

                ThumbsHeight = ThumbsHeight + PictureBox1(I).Height + 6

            Catch ex As Exception
                MsgBox("サムネール表示ができない写真が存在しました。" & Path.GetFileName(photoPathTbl(I)) & vbCrLf & vbCrLf & ex.ToString, vbExclamation + vbOKOnly, "徒然Diary.NX")

            End Try
            ' Lets the window repaint between photos while many thumbnails are being sized.
            System.Windows.Forms.Application.DoEvents()

        Next I

        ' Marks the current photo's thumbnail; currIndex must already be set, as Form1_Shown does.
        PictureBox1(currIndex).BorderStyle = BorderStyle.Fixed3D

    End Sub

    ''' <summary>
    ''' Stacks thumbnails from top 6 with 6 px between them, and centres each in the strip width
    ''' less 2 × 8 and 6 px; a 200 px strip and a 150 px thumbnail give Left (200 - 16 - 150 - 6) /
    ''' 2 = 14.
    ''' </summary>
    Private Sub ThumbsPositioningSub()
        For I = 0 To cmdKensu - 1
            If I = 0 Then
                PictureBox1(0).Top = 6
            Else
                PictureBox1(I).Top = PictureBox1(I - 1).Top + PictureBox1(I - 1).Height + 6
            End If
            PictureBox1(I).Left = (Panel2.Width - 2 * 8 - PictureBox1(I).Width - 6) / 2
            PictureBox1(I).Visible = True

        Next I

    End Sub

    ''' <summary>
    ''' Returns the largest whole percentage, capped at 100, at which orgImgData fits Panel1 in both
    ''' directions; orgImgData must not be Nothing. A 4000×3000 photo in an 800×600 panel gives 20,
    ''' and a 1600×600 photo gives 100 for height and 50 for width, so 50.
    ''' </summary>
    Private Function WinFitZoomHi() As Integer
        Dim hZhi As Integer = IIf(Panel1.Height < orgImgData.Height, Math.Floor(Panel1.Height * 100 / orgImgData.Height), 100)
        Dim wZhi As Integer = IIf(Panel1.Width < orgImgData.Width, Math.Floor(Panel1.Width * 100 / orgImgData.Width), 100)

        Return IIf(hZhi < wZhi, hZhi, wZhi)

    End Function

    ''' <summary>
    ''' Redraws the main view for currIndex: stops any caption scroll, fits a clone of orgImgData
    ''' into Panel1 and centres it, builds the caption with tabs turned into spaces, hands display
    ''' to PhotoFrameImageDispSub, then fills the status bar and the Exif labels.
    ''' </summary>
    Private Sub PhotoDrawSub()
        ' The box is hidden and emptied while it is resized and moved, and shown again before
        ' PhotoFrameImageDispSub draws into it.
        PictureBox6.Visible = False
        PictureBox6.Image = Nothing

        If Timer4.Enabled = True Then
            Timer4.Enabled = False
        End If

        ' Working on a clone leaves orgImgData at its original size, which the size label and
        ' printing read.
        tmpImgData = orgImgData.Clone

        Dim objPhotoSizeFit As New PhotoSizeFit
        objPhotoSizeFit.PhotoSizeFit(tmpImgData, PictureBox6, Panel1.Width, Panel1.Height)
        PictureBox6.Location = New Point((Panel1.Width - PictureBox6.Width) / 2, (Panel1.Height - PictureBox6.Height) / 2)
        PictureBox6.Visible = True

        Label1.Text = ""
        Label2.Text = ""
        Label2.Visible = False

        ' コメント表示
        If Not PhotoCmtTbl(currIndex) = "" Then
            CmtString = Replace(PhotoCmtTbl(currIndex), vbTab, " ")
        Else
            CmtString = ""
        End If

        Call PhotoFrameImageDispSub()

        ' Case 0 is tested first, so with a single photo the first-photo notice is shown.
        Select Case currIndex
            Case 0
                tsLabel8.Text = "先頭画像です"

            Case cmdKensu - 1
                tsLabel8.Text = "最終画像です"

            Case Else
                tsLabel8.Text = ""

        End Select

        ssLabel1.Text = "実サイズ:" & orgImgData.Width & "×" & orgImgData.Height & "pixel"
        ssLabel2.Text = "表示サイズ:" & PictureBox6.Width & "×" & PictureBox6.Height & "pixel"
        ssLabel3.Text = "ズーム比:" & Int(pZoom) & "%"
        ssLabel4.Text = "ファイル名:" & Path.GetFileName(photoPathTbl(currIndex))
        ssLabel5.Text = "枚数:" & currIndex + 1 & "/" & cmdKensu

        tsLabel1.Text = ""
        tsLabel2.Text = ""
        tsLabel3.Text = ""
        tsLabel4.Text = ""
        tsLabel5.Text = ""
        tsLabel6.Text = ""

        ' Exif情報を取得
        Dim objExifInfo As New LorraRia.ExifInfo
        objExifInfo.GetExifInfo(orgImgData, "")

        ' 日付情報を表示
        If Not objExifInfo.DateTimeOriginal = "" Then
            ' Exif stores this value as "YYYY:MM:DD hh:mm:ss"; dropping the last three characters
            ' removes the seconds, and the two Mid assignments replace the date colons, giving
            ' "YYYY/MM/DD hh:mm".
            Dim tmpStr = objExifInfo.DateTimeOriginal.Substring(0, objExifInfo.DateTimeOriginal.Length - 3)
            Mid(tmpStr, 5, 1) = "/"
            Mid(tmpStr, 8, 1) = "/"
            tsLabel1.Text = "撮影日時：" & tmpStr

        End If

        If Not objExifInfo.CameraType = "" Then
            tsLabel2.Text = "ｶﾒﾗ：" & objExifInfo.CameraType
        End If

        If Not objExifInfo.Exposure = "" Then
            tsLabel3.Text = "露出：" & objExifInfo.Exposure
        End If

        If Not objExifInfo.FNumber = "" Then
            tsLabel4.Text = "F値：" & objExifInfo.FNumber
        End If

        If Not objExifInfo.ISOSpeedRate = "" Then
            tsLabel5.Text = "ISO感度：" & objExifInfo.ISOSpeedRate
        End If

        If Not objExifInfo.ExposureBias = "" Then
            ' A bias of exactly "0" is shown as a no-correction word rather than the number.
            tsLabel6.Text = "露出補正：" & IIf(objExifInfo.ExposureBias = "0", "無し", objExifInfo.ExposureBias)
        End If

        objExifInfo = Nothing

    End Sub

    ''' <summary>
    ''' Without a fade, or when fadeFlag is 0, the fitted image and caption appear at once.
    ''' Otherwise the previous fade objects are disposed, the image is scaled to the box's exact
    ''' size, a blank frame and a screen Graphics are made, and Timer3 runs the fade from alpha
    ''' 0.30.
    ''' </summary>
    Public Sub PhotoFrameImageDispSub()

        ' Fade in /Out As switch is Off(False)
        If fadeSw = False Or fadeFlag = 0 Then
            ' 対応するイメージを取り出して PictureBox に設定する
            PictureBox6.Image = tmpImgData
            CmtDispSub()

        Else
            If fadeGr IsNot Nothing Then fadeGr.Dispose()
            If fadeBmp IsNot Nothing Then fadeBmp.Dispose()
            If tmpImgData2 IsNot Nothing Then tmpImgData2.Dispose()
            tmpImgData2 = New Bitmap(tmpImgData, PictureBox6.Width, PictureBox6.Height)
            fadeBmp = New Bitmap(tmpImgData2.Width, tmpImgData2.Height)
            ' The box's Image is still Nothing here; frames are drawn straight onto its screen
            ' surface until Timer3_Tick assigns the final image.
            fadeGr = PictureBox6.CreateGraphics

            Timer3.Interval = 15
            Timer3.Enabled = True

            fadeCt1 = 30

        End If

    End Sub

    ''' <summary>
    ''' Each tick draws one frame and adds 0.02 to alpha; from 30 to 98 that is 35 frames at a
    ''' nominal 15 ms, about half a second, before the final image is assigned and the caption
    ''' shown.
    ''' </summary>
    Private Sub Timer3_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer3.Tick
        If fadeCt1 < 100 Then
            Call PhotoFadedInOutEngineSub(tmpImgData2, PictureBox6, fadeCt1 * 0.01F)
            fadeCt1 = fadeCt1 + 2

        Else
            ' 対応するイメージを取り出して PictureBox に設定する
            PictureBox6.Image = tmpImgData
            ' The fade buffer, the scaled photo and the screen Graphics are disposed when the fade
            ' is complete, and the caption waits until then too.
            Timer3.Enabled = False
            fadeBmp.Dispose()
            fadeGr.Dispose()
            tmpImgData2.Dispose()
            CmtDispSub()

        End If

    End Sub

    ''' <summary>
    ''' Clears the shared fadeBmp to the control colour, draws Img into it stretched to picBox's
    ''' size with Matrix33 scaling every pixel's alpha, then copies the frame to the screen through
    ''' fadeGr. It needs the fadeBmp and fadeGr made by PhotoFrameImageDispSub.
    ''' </summary>
    Public Sub PhotoFadedInOutEngineSub(ByVal Img As Image, ByVal picBox As PictureBox, ByVal alpha As Single)

        Dim g As Graphics = Graphics.FromImage(fadeBmp)
        g.Clear(System.Drawing.SystemColors.Control)

        Dim cm As New ColorMatrix
        cm.Matrix00 = 1
        cm.Matrix11 = 1
        cm.Matrix22 = 1
        cm.Matrix33 = alpha
        cm.Matrix44 = 1

        Dim ia As New ImageAttributes
        ia.SetColorMatrix(cm)

        g.DrawImage(Img, New Rectangle(0, 0,
                        picBox.Width, picBox.Height), 0, 0,
                        Img.Width, Img.Height,
                        GraphicsUnit.Pixel, ia)

        fadeGr.DrawImage(fadeBmp, 0, 0)
        cm = Nothing
        ia.Dispose()
        g.Dispose()

    End Sub

    ''' <summary>
    ''' Shows the caption statically in Label1 when CmtSlide is off or the photo is 200 px tall or
    ''' less; otherwise starts Label2 just past the photo's right edge, one pixel above its bottom,
    ''' and lets Timer4 slide it left.
    ''' </summary>
    Private Sub CmtDispSub()
        If CmtSlide = False Then
            Label1.Text = CmtString
        Else
            ' 表示容量が小さい場合は単純表示とする
            If PictureBox6.Height <= 200 Then
                Label1.Text = CmtString

            Else
                ' スクロール表示
                Label2.Location = New System.Drawing.Point(PictureBox6.Width, PictureBox6.Height - Label2.Height - 1)
                Label2.Text = CmtString
                ' An empty caption keeps Label2 hidden.
                Label2.Visible = IIf(CmtString = "", False, True)

                Timer4.Interval = 40
                Timer4.Enabled = True

            End If

        End If

    End Sub

    ''' <summary>
    ''' Moves the caption 5 px every 40 ms tick, 125 px per second; once its right edge passes the
    ''' photo's left edge it is replaced by the static Label1 placed 4 px below Panel1.
    ''' </summary>
    Private Sub Timer4_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer4.Tick
        Label2.Left = Label2.Left - 5

        If Label2.Right < 0 Then
            Label1.Text = CmtString
            Label1.Top = Panel1.Bottom + 4

            Label2.Text = ""
            Label2.Visible = False

            Timer4.Enabled = False

        End If

    End Sub

    ''' <summary>
    ''' Any scrolling caption is first stopped and shown statically. Scrolling up enlarges the photo
    ''' by 5 percent about its centre until its width reaches six times the panel width; scrolling
    ''' down shrinks it by 5 percent while either side exceeds half the panel, then centres or
    ''' clamps it.
    ''' </summary>
    Private Sub PictureBox6_MouseWheel(sender As Object, e As MouseEventArgs) Handles PictureBox6.MouseWheel
        If Timer4.Enabled = True Then
            Timer4.Enabled = False
            Label1.Text = CmtString
            Label2.Text = ""
            Label2.Visible = False
        End If

        Dim caller As PictureBox = CType(sender, PictureBox)

        If e.Delta > 0 Then
            If caller.Width < caller.Parent.Width * 6 Then
                Dim nowWidth As Integer = caller.Width
                Dim nowHeight As Integer = caller.Height

                caller.Width = caller.Width * 1.05
                caller.Height = caller.Height * 1.05

                caller.Left = caller.Left - (caller.Width - nowWidth) / 2
                caller.Top = caller.Top - (caller.Height - nowHeight) / 2

                System.Windows.Forms.Application.DoEvents()

            End If

        End If

        If e.Delta < 0 Then
            If caller.Width > caller.Parent.Width * 0.5 OrElse
                    caller.Height > caller.Parent.Height * 0.5 Then

                Dim nowWidth As Integer = caller.Width
                Dim nowHeight As Integer = caller.Height

                caller.Width = nowWidth * 0.95
                caller.Height = nowHeight * 0.95

                Dim nowLeft As Integer
                Dim nowRight As Integer

                ' また幅が大きくなった場合、左寄りにする.
                nowLeft = caller.Left + (nowWidth - caller.Width) / 2
                nowRight = nowLeft + caller.Width
                If caller.Width <= caller.Parent.Width Then
                    ' 親コントロールより小さい場合は中央に配置.
                    caller.Left = (caller.Parent.Width - caller.Width) / 2

                Else
                    If nowLeft >= 0 Then
                        ' 元の左端が領域内であったら左端合わせ.
                        caller.Left = 0

                    ElseIf nowRight >= caller.Parent.Width Then
                        ' 移動後右端が領域内であったらそのまま移動
                        ' つまり下限側に制約がかかっている.
                        caller.Left = nowLeft

                    Else
                        ' 縮小拡大のため元にもどる現象に対応. 
                        ' さらに縮小すると左端を割る場合. 
                        ' この場合左端が領域右端に接するように合わせる. 
                        caller.Left = caller.Parent.Width - caller.Width
                    End If
                End If

                '同様に縦方向の移動判定を行う. 
                Dim nowTop As Integer = caller.Top + (nowHeight - caller.Height) / 2
                Dim nowBottom As Integer = nowTop + caller.Height

                If caller.Height <= caller.Parent.Height Then
                    caller.Top = (caller.Parent.Height - caller.Height) / 2

                Else
                    If nowTop >= 0 Then
                        caller.Top = 0

                    ElseIf nowBottom >= caller.Parent.Height Then
                        caller.Top = nowTop

                    Else
                        caller.Top = caller.Parent.Height - caller.Height

                    End If
                End If
                System.Windows.Forms.Application.DoEvents()

            End If

        End If

        ' pZoom is recomputed against tmpImgData's width, so a 1050 px display of a 4000 px wide
        ' image shows 26 percent.
        If e.Delta <> 0 Then
            pZoom = caller.Width * 100 / tmpImgData.Width
            ssLabel3.Text = "ズーム比 " & pZoom & "%"
            ssLabel2.Text = "表示サイズ " & caller.Width & "×" & caller.Height

        End If
    End Sub

    ''' <summary>
    ''' A drag starts only for a left press while the cursor is the default one and the photo
    ''' overflows the panel; the press point inside the photo becomes the grab offset.
    ''' </summary>
    Private Sub PictureBox6_MouseDown_Scroll(sender As Object, e As MouseEventArgs) Handles PictureBox6.MouseDown
        Dim caller As PictureBox = CType(sender, PictureBox)

        ' 起点をクリア
        StartPoint = Point.Empty

        ' 左クリック and カーソルが「通常」
        If (e.Button And Windows.Forms.MouseButtons.Left) = Windows.Forms.MouseButtons.Left _
                  AndAlso Me.Cursor = Cursors.Default Then

            ' 画像がコンテナに収まっていない場合
            If caller.Width > caller.Parent.Width OrElse caller.Height > caller.Parent.Height Then
                ' ここが起点
                StartPoint = New Point(e.X, e.Y)

                ' カーソルを「手の形」にする
                Me.Cursor = Cursors.Hand

            End If
        End If

    End Sub

    Private Sub PictureBox6_MouseMove_Scroll(sender As Object, e As MouseEventArgs) Handles PictureBox6.MouseMove
        Dim caller As PictureBox = CType(sender, PictureBox)

        ' 起点の設定あり and 左クリック
        If StartPoint <> Point.Empty AndAlso
            (e.Button And Windows.Forms.MouseButtons.Left) = Windows.Forms.MouseButtons.Left Then

            ' Subtracting the grab offset from the pointer's position in the panel gives the Left
            ' and Top that keep the grabbed pixel under the pointer.
            Dim ClientP = caller.Parent.PointToClient(Windows.Forms.Cursor.Position) - StartPoint

            ' Each axis moves only if the photo overflows it, and is clamped so no gap shows: with
            ' an 800 px panel and a 1200 px photo, X 50 gives Left 0 and X -500 gives Left -400.
            If caller.Width > caller.Parent.Width Then
                If ClientP.X > 0 Then
                    ' 左辺より内
                    caller.Left = 0

                ElseIf ClientP.X + caller.Width < caller.Parent.Width Then
                    ' 右辺より内
                    caller.Left = caller.Parent.Width - caller.Width

                Else
                    caller.Left = ClientP.X

                End If
            End If
            If caller.Height > caller.Parent.Height Then
                If ClientP.Y >= 0 Then
                    ' 上辺より内
                    caller.Top = 0

                ElseIf ClientP.Y + caller.Height <= caller.Parent.Height Then
                    ' 下辺より内
                    caller.Top = caller.Parent.Height - caller.Height

                Else
                    caller.Top = ClientP.Y

                End If
            End If
        End If
    End Sub

    Private Sub PictureBox6_MouseUp_Scroll(sender As Object, e As MouseEventArgs) Handles PictureBox6.MouseUp
        ' カーソルは「通常」にする
        Me.Cursor = Cursors.Default

        ' 起点は解放
        StartPoint = Point.Empty

    End Sub

    ''' <summary>
    ''' Replaces per-item tooltips with one balloon tooltip on the whole strip; the slideshow
    ''' button's text follows whether Timer1 is running, and the other buttons reuse their own
    ''' ToolTipText.
    ''' </summary>
    Private Sub ToolStrip1_MouseEnter_ToolTip(sender As Object, e As EventArgs) Handles tsSlide.MouseEnter,
                                                                                               tsTool.MouseEnter,
                                                                                               tsPrint.MouseEnter,
                                                                                               tsHelp.MouseEnter,
                                                                                               tsExit.MouseEnter

        ToolStrip1.ShowItemToolTips = False
        ToolTip1.AutoPopDelay = 5000

        ToolTip1.IsBalloon = True

        If sender.name = "tsSlide" Then
            If Timer1.Enabled = True Then
                Call ToolTip1.SetToolTip(ToolStrip1, "スライドショーを停止する")
            Else
                Call ToolTip1.SetToolTip(ToolStrip1, "スライドショーを開始する")
            End If

        Else
            Call ToolTip1.SetToolTip(ToolStrip1, sender.tooltiptext)

        End If

    End Sub

    Private Sub ToolStrip1_MouseMove(sender As Object, e As MouseEventArgs) Handles ToolStrip1.MouseMove
        ' Moving over the strip off its buttons restores item tooltips and clears the balloon text.
        If Not TypeOf ToolStrip1.GetItemAt(e.Location) Is ToolStripButton Then
            ToolStrip1.ShowItemToolTips = True
            Call ToolTip1.SetToolTip(ToolStrip1, "")
        End If

    End Sub

    ''' <summary>
    ''' Every tooltip from ToolTip1, including the thumbnail comments, is given a fixed 500 × 50
    ''' size.
    ''' </summary>
    Private Sub ToolTip1_Popup(sender As Object, e As PopupEventArgs) Handles ToolTip1.Popup
        e.ToolTipSize = New Size(500, 50)

    End Sub
End Class
End Namespace
