' Lets the user pick photos for printing from every date folder between the two dates chosen on
' fmPrint. The Shown handler walks the range one day at a time and builds a date label plus one
' PictureBox with a child CheckBox for each photo that has a thumbnail, stacking them in rows
' inside Panel1. Each photo's image, date, name, comment and checked flag are kept in the shared
' Image* arrays under the same index as its PictureBox. Resize re-runs the layout from the per-day
' counts in picMaisu, hovering shows an enlarged preview in Panel3, and OK copies the check states
' into ImageCheck before closing.
Imports System.IO
Imports LorraRia
Namespace SyvaVo.NX

Public Class frmPrintPhotoSelect
    Dim LoadSw As Boolean = False
    ''' <summary>
    ''' These defaults are replaced in Load by fmPrint's two DateTimePicker values.
    ''' </summary>
    Dim startDate As Date = "2007/6/1"
    Dim endDate As Date = "2007/10/30"

    Dim curDate As Date

    Dim tempImage As Image          '退避保存用

    Dim picKensu As Integer         '1日毎の写真件数
    ''' <summary>
    ''' Filled by PictureReadAndDisp2 for one day at a time and reused on the next day.
    ''' </summary>
    Dim picFileName(PicMaxKensu - 1) As String
    Dim picImage(PicMaxKensu - 1) As Image
    Dim picThumbs(PicMaxKensu - 1) As Image '縮小画像の保存用
    Dim picComment(PicMaxKensu - 1) As String
    Dim picBoxIdx As Integer      'すべての日付を対象にしたインデックスカウンタ
    Dim DateCtr As Integer          '日付ラベルインデックスカウンタ

    Dim DateLabel() As Label        '日付ラベル領域の動的配置用
    Dim SelBox() As CheckBox        'チェックボックスのポインタ配列
    Dim PicBox() As PictureBox      '写真を表示するpictureboxのポインタ配列
    ''' <summary>
    ''' One entry per date label, holding how many thumbnails were actually placed for that day;
    ''' Resize relies on it to walk PicBox in the same order.
    ''' </summary>
    Dim picMaisu() As Integer       '1日毎の写真枚数をヲ格納
    Dim TopPos As Integer = 0       '配置Y座標
    ''' <summary>
    ''' Counts qualifying MouseEnter events; the first one is ignored, so the preview only appears
    ''' from the second.
    ''' </summary>
    Dim EnterCtr As Integer = 0   'マウスオーバーイベント発生回数

    Dim xKensu As Integer           '横行の件数（パネル幅から計算）

    Dim vHeight As Integer = 90     '縮小画像の縦方向サイズ
    Dim hWidth As Integer = CInt(vHeight * 1.5)     '縮小画像の横方向サイズ

    Dim PicBoxInitHeight As Integer = vHeight - 5   '縮小画像の初期化用縦サイズ
    Dim PicBoxInitWidth As Integer = CInt(PicBoxInitHeight * 1.5) '縮小画像の初期化用横サイズ

    Dim DateHeight As Integer = 28  '日付ラベルの高さ

    Private Sub frmPrintPhotoSelect_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call New DarkMode().ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor) 'クラス呼出し

        Label1.Parent = PictureBox2
        PictureBox1.Parent = PictureBox2

        Me.MinimizeBox = False
        Me.MaximizeBox = False

        ' Restores the saved window position and state before the buttons are laid out.
        Call RegistrySub("Get")         'レジストリの呼出

        Me.BackColor = BaseMiddleColor2
        startDate = fmPrint.DateTimePicker1.Value
        endDate = fmPrint.DateTimePicker2.Value

        ' Buttons and the panel stay disabled until Shown has finished loading, so nothing can be
        ' clicked mid-load.
        OkBtn.Enabled = False
        closeBtn.Enabled = False
        allClearBtn.Enabled = False
        Panel1.Enabled = False
        ssLabel1.Text = ""
        ssLabel2.Text = ""

        Panel3.Parent = Me
        Panel3.BackColor = BaseMiddleColor2
        Panel3.Visible = False

        Label5.Text = ""
        Label6.Text = ""

        xKensu = CInt(Fix(Panel1.Width / hWidth)) '横行の件数（パネル幅から計算）
    End Sub

    Private Sub frmPrintPhotoSelect_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Panel1 is hidden while controls are added and shown again once loading ends; DoEvents
        ' lets the form and the status text paint meanwhile.
        Panel1.Visible = False
        Application.DoEvents()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        curDate = startDate
        picBoxIdx = 0   '２次元配列のインデックスカウンタ
        DateCtr = 0
        Do Until curDate > endDate
            ssLabel1.Text = curDate.ToString("yyyy/MM/dd") & "の記念写真を読み込み中です"
            Application.DoEvents()

            ' Each day's photos live in a subfolder named yyyyMMdd under ImageFolder; days without
            ' one are skipped and get no date label.
            If Directory.Exists(ImageFolder & curDate.ToString("yyyyMMdd")) Then
                Call New PictureReadAndDisp2().PictureReadAndDisp2(picKensu, picFileName, picImage, picThumbs, picComment,
                   curDate.ToString("yyyyMMdd"), ImageFolder, ThumbsFolder)

                If picKensu > 0 Then
                    ' The date label is only created once the day is known to have photos, so
                    ' DateLabel and picMaisu stay the same length.
                    ReDim Preserve picMaisu(DateCtr)
                    picMaisu(DateCtr) = picKensu
                    Call DateLabelReadySub()

                    DateCtr += 1
                    Dim dayIdx As Integer = 0
                    For ii = 0 To picKensu - 1 Step 1
                        ' Photos without a thumbnail get no PictureBox, so picBoxIdx can trail the
                        ' day's picKensu.
                        If picThumbs(ii) Is Nothing = False Then
                            Call PicAreaReadySub()

                            Call New PhotoSizeFit().PhotoSizeFit(picImage(ii), PicBox(picBoxIdx), PicBoxInitWidth, PicBoxInitHeight) 'クラス呼出し

                            Call ThumbsPositioningSub(dayIdx)  '今回の縮小画像の表示位置を決定する

                            PicBox(picBoxIdx).Image = picImage(ii)
                            SelBox(picBoxIdx).Visible = True
                            PicBox(picBoxIdx).Visible = True

                            ' All five shared arrays are written at picBoxIdx, which is also the
                            ' numeric suffix in the PictureBox name that MouseEnter parses back.
                            ImageCheck(picBoxIdx) = False
                            ImageSave(picBoxIdx) = picImage(ii)
                            ImageDate(picBoxIdx) = curDate
                            ImageName(picBoxIdx) = picFileName(ii)
                            ImageComment(picBoxIdx) = picComment(ii)
                            picBoxIdx += 1 'すべての日付を対象にしたカウンタ
                            dayIdx += 1
                        End If
                    Next ii
                    ' Replaces the raw file count with the number of thumbnails placed; for
                    ' example 5 files with 2 missing thumbnails stores 3.
                    picMaisu(DateCtr - 1) = dayIdx
                End If
            End If
            curDate = curDate.AddDays(1)
        Loop
        closeBtn.Enabled = True
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        If picBoxIdx > 0 Then
            ' Scrolling to the last box and then back to (0,0) makes the panel work out its full
            ' scroll range before it is shown.
            Panel1.ScrollControlIntoView(PicBox(picBoxIdx - 1))
            Panel1.Enabled = True
            ssLabel1.Text = "写真は" & picBoxIdx & "枚です"
            Me.MaximizeBox = True
            Panel1.AutoScrollPosition = New Point(0, 0)
            Panel1.Visible = True
            LoadSw = True
        Else
            ssLabel1.Text = ""
            MsgBox("指定した範囲に記念写真は存在しませんでした", MsgBoxStyle.Information, "徒然Diary.NX")
            ' No photo in the range: the user is told and the form closes, leaving LoadSw False.
            Me.Close()
        End If

    End Sub

    Private Sub PictureBox2_Paint(sender As Object, e As PaintEventArgs) Handles PictureBox2.Paint
        Call DrawGradationSub(PictureBox2, e.Graphics, BaseMiddleColor, BaseLightColor)    'グラデーション表示
    End Sub

    Private Sub frmPrintPhotoSelect_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        Dim svPos As Integer

        ' Centres the three-button group; with ClientSize.Width 600 and a group 300 wide from
        ' allClearBtn.Left to closeBtn.Right, allClearBtn.Left becomes 150.
        allClearBtn.Left = (Me.ClientSize.Width - (closeBtn.Right - allClearBtn.Left)) / 2
        OkBtn.Left = allClearBtn.Right + 3
        closeBtn.Left = OkBtn.Right + 3

        If LoadSw = True Then
            ' AutoScrollPosition.Y reads back as a negative value when scrolled down, so it is
            ' negated here so it can be set back afterwards.
            svPos = 0 - Panel1.AutoScrollPosition.Y
            ' With the scroll reset, control locations match content coordinates, so the rebuilt
            ' layout starts from the top of the content.
            Panel1.AutoScrollPosition = New Point(0, 0) 'スクロールバーをゼロ（一番上）にする

            xKensu = CInt(Fix(Panel1.Width / hWidth)) '横行の件数（パネル幅から計算）

            picBoxIdx = 0   '２次元配列のインデックスカウンタ
            DateCtr = 0
            TopPos = 0      '配置Y座標

            ' Replays the layout in the same date and photo order as Shown; picBoxIdx walks PicBox
            ' because ThumbsPositioningSub reads it.
            For yy = 0 To DateLabel.GetUpperBound(0) Step 1
                picKensu = picMaisu(yy)

                DateLabel(yy).Location = New Point(0, TopPos)
                TopPos += (DateHeight + 5)

                For ii = 0 To picKensu - 1 Step 1
                    Call ThumbsPositioningSub(ii)   '今回の縮小画像の表示位置を決定する
                    picBoxIdx += 1
                Next ii
            Next yy
            Panel1.AutoScrollPosition = New Point(0, svPos)
        End If

    End Sub

    Private Sub frmPrintPhotoSelect_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Call RegistrySub("Save")    'レジストリ書換

    End Sub

    Private Sub closeBtn_Click(sender As Object, e As EventArgs) Handles closeBtn.Click

        ' OkBtn is enabled only while at least one box is checked, so the confirmation is asked
        ' only when a selection would be discarded.
        If OkBtn.Enabled = False Or (OkBtn.Enabled = True AndAlso MsgBox("選択を無視しても宜しいですか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "徒然Diary.NX") = MsgBoxResult.Yes) Then
            ' Clearing the shared arrays and ImageKensu leaves no selection behind after closing.
            ImageCheck = Nothing
            ImageSave = Nothing
            ImageDate = Nothing
            ImageName = Nothing
            ImageComment = Nothing
            ImageKensu = 0
            Me.Close()
        End If

    End Sub

    Private Sub OkBtn_Click(sender As Object, e As EventArgs) Handles OkBtn.Click
        Dim ii As Integer

        For ii = 0 To SelBox.GetUpperBound(0) Step 1
            ' SelBox and ImageCheck were grown together in PicAreaReadySub, so their indexes
            ' match.
            ImageCheck(ii) = SelBox(ii).Checked
        Next

        Me.Close()

    End Sub

    Private Sub allClearBtn_Click(sender As Object, e As EventArgs) Handles allClearBtn.Click
        Dim ii As Integer

        For ii = 0 To SelBox.GetUpperBound(0) Step 1
            ' Each uncheck raises Selbox_CheckedChanged, which recounts; the lines below then set
            ' the final cleared state directly.
            SelBox(ii).Checked = False
        Next

        ImageKensu = 0
        ssLabel2.Text = ""
        allClearBtn.Enabled = False
        OkBtn.Enabled = False

    End Sub

    Private Sub Selbox_CheckedChanged(sender As Object, e As EventArgs)
        Dim ii As Integer

        ' Recounts every box on each change instead of adjusting a running total, so the count is
        ' right whichever box changed.
        ImageKensu = 0

        For ii = 0 To SelBox.GetUpperBound(0) Step 1
            If SelBox(ii).Checked Then
                ImageKensu += 1
            End If
        Next

        If ImageKensu > 0 Then
            ssLabel2.Text = ImageKensu & "件を選択しました"
            allClearBtn.Enabled = True
            OkBtn.Enabled = True
        Else
            ssLabel2.Text = ""
            allClearBtn.Enabled = False
            OkBtn.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Adds the label for curDate at TopPos and moves TopPos down by DateHeight + 5 (33 px) so the
    ''' first thumbnail row sits below it.
    ''' </summary>
    Private Sub DateLabelReadySub()

        ' Indexed by DateCtr, which Shown increments only after this call.
        ReDim Preserve DateLabel(DateCtr)
        DateLabel(DateCtr) = New Label
        DateLabel(DateCtr).Name = "DateLabel_" & curDate.ToString("yyyyMMdd")
        DateLabel(DateCtr).BorderStyle = BorderStyle.None
        DateLabel(DateCtr).AutoSize = False
        DateLabel(DateCtr).TextAlign = ContentAlignment.MiddleCenter
        DateLabel(DateCtr).Font = New Font("Arial", 12) 'フォント
        DateLabel(DateCtr).Size = New Size(300, DateHeight) '(幅,高さ)
        DateLabel(DateCtr).Text = curDate.ToString("yyyy/MM/dd（ddd）")
        DateLabel(DateCtr).ForeColor = IIf(DarkMode, Color.White, Color.Black) '文字色
        DateLabel(DateCtr).BackColor = IIf(DarkMode, BaseMiddleColor, BaseMiddleColor2) '背景色

        Panel1.Controls.Add(DateLabel(DateCtr)) 'パネルに追加する
        DateLabel(DateCtr).Location = New Point(0, TopPos)
        TopPos += (DateHeight + 5)

    End Sub

    ''' <summary>
    ''' Creates the CheckBox and PictureBox for slot picBoxIdx and grows the shared Image* arrays to
    ''' match, so every array has the same upper bound.
    ''' </summary>
    Private Sub PicAreaReadySub()

        '配列の再定義とオブジェクトの生成
        ReDim Preserve SelBox(picBoxIdx)
        SelBox(picBoxIdx) = New CheckBox
        ' The four-digit suffix, such as SelBox_0012, is what MouseEnter reads back from the
        ' PictureBox name as the array index.
        SelBox(picBoxIdx).Name = "SelBox_" & picBoxIdx.ToString("0000")
        SelBox(picBoxIdx).AutoSize = True
        SelBox(picBoxIdx).Text = ""
        SelBox(picBoxIdx).Visible = False
        AddHandler SelBox(picBoxIdx).CheckedChanged, AddressOf Selbox_CheckedChanged

        '配列の再定義とオブジェクトの生成
        ReDim Preserve PicBox(picBoxIdx)
        PicBox(picBoxIdx) = New PictureBox
        PicBox(picBoxIdx).Name = "PicBox_" & picBoxIdx.ToString("0000")
        PicBox(picBoxIdx).BorderStyle = BorderStyle.None
        PicBox(picBoxIdx).SizeMode = PictureBoxSizeMode.StretchImage
        PicBox(picBoxIdx).Cursor = Cursors.Hand
        PicBox(picBoxIdx).Visible = False

        Panel1.Controls.Add(PicBox(picBoxIdx))

        AddHandler PicBox(picBoxIdx).MouseEnter, AddressOf PicBox_MouseEnter
        AddHandler PicBox(picBoxIdx).MouseLeave, AddressOf PicBox_MouseLeave


        ' The CheckBox is a child of the PictureBox, so ThumbsPositioningSub places it at (0,0),
        ' the thumbnail's top-left corner.
        PicBox(picBoxIdx).Controls.Add(SelBox(picBoxIdx))

        '配列の再定義とオブジェクトの生成
        ReDim Preserve ImageSave(picBoxIdx)
        ReDim Preserve ImageDate(picBoxIdx)
        ReDim Preserve ImageName(picBoxIdx)
        ReDim Preserve ImageComment(picBoxIdx)
        ReDim Preserve ImageCheck(picBoxIdx)

    End Sub

    ''' <summary>
    ''' ii is the photo's position within its day, not the global index; ii = 0 always starts a new
    ''' row at the left edge.
    ''' </summary>
    Private Sub ThumbsPositioningSub(ByVal ii As Integer)
        'サムネールの座標を決定する

        Dim WorkWidth As Integer

        If ii = 0 Then  '１件目の場合はパネルの原点に表示する。2件目以降は横方向にどんどん表示していく
            WorkWidth = PicBox(picBoxIdx).Width + 5
        Else
            ' Width the row would need with this box added after the previous one, counting 5 px
            ' gaps.
            WorkWidth = PicBox(picBoxIdx - 1).Right + 5 + PicBox(picBoxIdx).Width + 5
        End If

        ' Wraps to a new row; for example with Panel1 700 wide, a previous Right of 600 and a
        ' width of 127 gives 600+5+127+5 = 737, over 680.
        If WorkWidth > (Panel1.Width - 20) Then  'パネルを超えたら改行する
            PicBox(picBoxIdx).Left = 0
            PicBox(picBoxIdx).Top = TopPos
            ' TopPos moves down by vHeight as each row starts, so afterwards it already points
            ' below the current row for the next date label.
            TopPos += vHeight
        ElseIf ii = 0 Then '一回目の呼出し時と、日付が変わった場合は左端で生成を開始する
            PicBox(picBoxIdx).Left = 0
            PicBox(picBoxIdx).Top = TopPos
            TopPos += vHeight
        Else
            ' Continues the row 5 px to the right, for example a previous Right of 400 puts this
            ' box at Left 405.
            PicBox(picBoxIdx).Left = PicBox(picBoxIdx - 1).Right + 5
            PicBox(picBoxIdx).Top = PicBox(picBoxIdx - 1).Top
        End If
        SelBox(picBoxIdx).Left = 0
        SelBox(picBoxIdx).Top = 0

    End Sub

    Private Sub PicBox_MouseEnter(sender As Object, e As EventArgs)

        ' Ignored while loading or while a preview is already showing.
        If LoadSw = True AndAlso Panel3.Visible = False Then
            EnterCtr += 1
            If EnterCtr <> 1 Then
                Dim KeyNo As Integer
                Dim scpos As Point
                Dim EndHeight As Integer

                ' Takes the last four characters of the control name set in PicAreaReadySub as the
                ' index into the Image* arrays.
                KeyNo = Microsoft.VisualBasic.Right(sender.name, 4)    'キーＮｏ取得

                If CType(sender, PictureBox).Image Is Nothing = False Then
                    ' The original image is kept in tempImage so MouseLeave can put it back in
                    ' place of the half-opacity copy shown while hovering.
                    tempImage = CType(sender, PictureBox).Image
                    Dim imageMng As New SetImageOpacity
                    CType(sender, PictureBox).Image = imageMng.SetImageOpacity(CType(sender, PictureBox).Image, 0.5F)
                    imageMng.Dispose()

                Else
                    tempImage = Nothing
                End If

                Label5.Text = ImageName(KeyNo)
                Label6.Text = ImageComment(KeyNo)

                ' The preview is scaled to fit Panel3 less a margin, then centred inside it.
                Call New PhotoSizeFit().PhotoSizeFit(ImageSave(KeyNo), PictureBox3, Panel3.Width - 20, Panel3.Height - 48) 'クラス呼出し

                PictureBox3.Location = New Point((Panel3.Width - PictureBox3.Width) / 2, (Panel3.Height - PictureBox3.Height) / 2)
                PictureBox3.Image = ImageSave(KeyNo)

                'フォーム上の座標を算出
                scpos = Me.PointToClient(Cursor.Position)

                ' Placed 40 px right of the cursor unless it would run past the form; for example
                ' X 500, panel 400 and form 800 gives 940 > 800, so Left becomes 60.
                Panel3.Left = IIf(scpos.X + Panel3.Width + 40 > Me.Width, _
                                             (scpos.X - Panel3.Width - 40), _
                                             (scpos.X + 40))

                ' Drops below the cursor unless it would come within 40 px of the form's bottom,
                ' then rises above it; negative results are clamped to 0.
                EndHeight = IIf(scpos.Y + Panel3.Height > Me.Height - 40, _
                                             (scpos.Y - Panel3.Height), _
                                             (scpos.Y))

                If EndHeight < 0 Then EndHeight = 0

                Panel3.Top = EndHeight

                Panel3.BringToFront()
                Panel3.Visible = True
            End If
        End If
    End Sub

    Private Sub PicBox_MouseLeave(sender As Object, e As EventArgs)
        If tempImage Is Nothing = False Then
            Dim dimImage As Image = CType(sender, PictureBox).Image
            CType(sender, PictureBox).Image = tempImage
            ' Only the dimmed copy is disposed; the restored original stays in use by the
            ' PictureBox and ImageSave.
            If dimImage IsNot Nothing AndAlso dimImage IsNot tempImage Then dimImage.Dispose()
            tempImage = Nothing
        End If
        Panel3.Visible = False

    End Sub

    Public Sub panel3_Paint(sender As Object, e As PaintEventArgs) Handles Panel3.Paint
        Call New Gradation().ControlGradation(Panel3, e.Graphics, BaseMiddleColor2, Color.White, SystemColors.Control, 3)
    End Sub

    ''' <summary>
    ''' Get reads the stored window state and bounds with the form's current values as defaults;
    ''' Save writes them back when the form closes.
    ''' </summary>
    Private Sub RegistrySub(ByRef Syori As String)

        Select Case Syori
            Case "Get"
                Dim wState As Integer

                wState = GetSetting("TALNOREL_Diary.NP", "PrintPhotoSelect", "wState", WindowState)
                ' Bounds are restored only for a normal window (state 0); a minimised or maximised
                ' state is applied without them.
                If wState = 0 Then
                    Me.Left = GetSetting("TALNOREL_Diary.NP", "PrintPhotoSelect", "LeftPos", Me.Left)
                    Me.Top = GetSetting("TALNOREL_Diary.NP", "PrintPhotoSelect", "TopPos", Me.Top)
                    Me.Width = GetSetting("TALNOREL_Diary.NP", "PrintPhotoSelect", "Width", Me.Width)
                    Me.Height = GetSetting("TALNOREL_Diary.NP", "PrintPhotoSelect", "Height", Me.Height)
                End If

                Me.WindowState = wState

            Case "Save"
                SaveSetting("TALNOREL_Diary.NP", "PrintPhotoSelect", "wState", WindowState)
                SaveSetting("TALNOREL_Diary.NP", "PrintPhotoSelect", "LeftPos", Me.Left)
                SaveSetting("TALNOREL_Diary.NP", "PrintPhotoSelect", "TopPos", Me.Top)
                SaveSetting("TALNOREL_Diary.NP", "PrintPhotoSelect", "Width", Me.Width)
                SaveSetting("TALNOREL_Diary.NP", "PrintPhotoSelect", "Height", Me.Height)
        End Select
    End Sub

End Class
End Namespace
