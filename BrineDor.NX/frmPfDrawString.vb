' Lets the user stamp text onto a photo handed in by the caller, keeping the text in a separate
' layer that is the same size as the photo, and hands that layer back. Before showing the form,
' the caller sets the photo, any earlier text layer and the panel and picture box geometry through
' the write-only properties. After the form closes, the caller reads UpdateFlagLink and
' CurStringImageLink. A double-click sets a position and StringDrawSub builds a preview layer
' (Canvas1Save) over CurStringImage; OK commits that preview and Cancel restores StringImageSave.
' OverlapFunction puts the photo and a layer together for display, and font, colour and window
' placement are kept in the registry.
Namespace BrineDor.NX
Public Class frmPfDrawString
    ''' <summary>
    ''' Stays False until Shown, so the radio button checks made during Load neither change
    ''' FColorType nor redraw.
    ''' </summary>
    Dim LoadSw As Boolean = False
    ''' <summary>
    ''' The photo itself; every canvas is sized to it and Load reads its Width, so it must be set
    ''' before the form is shown.
    ''' </summary>
    Dim SrcImage As Image
    Dim SrcStringImage As Image
    Dim CurStringImage As Image
    ''' <summary>
    ''' In these three Points, X carries the width and Y the height when they are assigned as sizes.
    ''' </summary>
    Dim PanelSizeSave As Point
    Dim PicBoxLocationSave As Point
    Dim PicBoxSizeSave As Point
    ''' <summary>
    ''' Shooting date from EXIF, reformatted in Load; an empty value disables DateTimeBtn.
    ''' </summary>
    Dim DateTimeStr As String
    ''' <summary>
    ''' Number of strings committed with OK since the form opened; Cancel uses it to decide which
    ''' tool buttons stay enabled.
    ''' </summary>
    Dim OkCtr As Integer
    Dim SaveBtnPush As Boolean
    ''' <summary>
    ''' Photo pixels per picture box pixel. It maps mouse positions and font sizes onto the
    ''' full-size photo: a 4000-pixel-wide photo in an 800-pixel box gives 5, so a double-click at
    ''' (100,60) lands at (500,300) and a 20pt font is drawn at 100.
    ''' </summary>
    Dim pZoom As Single
    ''' <summary>
    ''' A LocX of -1 means no drawing position is chosen; the redraw handlers only call
    ''' StringDrawSub when LocX &gt;= 0.
    ''' </summary>
    Dim LocX As Integer = -1
    Dim LocY As Integer = -1
    Dim FontName As String
    ''' <summary>
    ''' 0 to 3 select Regular, Bold, Italic and Bold+Italic in SampleStringFontSetSub and
    ''' StringDrawSub.
    ''' </summary>
    Dim FontStyle As Integer
    Dim FontSize As Integer
    ''' <summary>
    ''' Index 0 to 5, matching RadioButton1 to RadioButton6 and the colours set in
    ''' SampleStringColorSetSub.
    ''' </summary>
    Dim FColorType As Integer
    ''' <summary>
    ''' The newest preview layer from StringDrawSub; OK turns it into CurStringImage.
    ''' </summary>
    Dim Canvas1Save As Bitmap
    ''' <summary>
    ''' The layer as it was before the pending preview; Cancel goes back to it.
    ''' </summary>
    Dim StringImageSave As Image

    '呼出元：描画する写真 ( データ移送元 ＞ データ移送先 )
    ' フォームへフォトフレームの写真を引き渡し（Object）
    Public WriteOnly Property SrcImageLink() As Image
        Set(ByVal value As Image)
            SrcImage = value
        End Set
    End Property

    ' フォームへこのプログラムで文字入れを行った写真があれば引き渡し（Object）
    Public WriteOnly Property SrcStringImageLink() As Image
        Set(ByVal value As Image)
            SrcStringImage = value
        End Set
    End Property

    ' フォームへPanelのサイズ（タテ、ヨコ）を引き渡し（Point 構造体）
    Public WriteOnly Property PanelSizeLink() As Point
        Set(ByVal value As Point)
            PanelSizeSave = value
        End Set
    End Property

    ' フォームへpictureBoxの位置（左上のX座標、Y座標）を引き渡し
    Public WriteOnly Property PicBoxLocationLink() As Point
        Set(ByVal value As Point)
            PicBoxLocationSave = value
        End Set
    End Property

    ' フォームへpictureBoxのサイズ（タテ、ヨコ）を引き渡し
    Public WriteOnly Property PicBoxSizeLink() As Point
        Set(ByVal value As Point)
            PicBoxSizeSave = value
        End Set
    End Property

    ' 呼出元へ保存ボタンが押されたかを返す
    Public ReadOnly Property UpdateFlagLink() As Boolean
        Get
            ' True only when the form was closed through TsSave.
            Return SaveBtnPush
        End Get
    End Property

    ' 呼出元へ現在の文字入り写真を返す
    Public ReadOnly Property CurStringImageLink() As Image
        Get
            ' Nothing after all strings are deleted or when no earlier layer was passed in and
            ' nothing was committed.
            Return CurStringImage
        End Get
    End Property

    Private Sub FrmPfDrawString_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Registry and common setup come first, because DarkMode and the base colours used below
        ' come from them.
        Call CommonRegistryGetSub()
        Call CommonInitializeSub(Me)

        DarkMode = CBool(GetSetting("TALNOREL_Diary.NP", "StartUp", "DarkMode", "False"))
        Dim DM As New LorraRia.DarkMode
        Call DM.ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)
        RadioButton1.ForeColor = IIf(DarkMode = True, Color.Gray, Color.Black)
        RadioButton2.ForeColor = IIf(DarkMode = True, Color.LightGray, Color.White)
        RadioButton3.ForeColor = IIf(DarkMode = True, Color.Red, Color.Red)
        RadioButton4.ForeColor = IIf(DarkMode = True, Color.Yellow, Color.Yellow)
        RadioButton5.ForeColor = IIf(DarkMode = True, Color.LightGreen, Color.Green)
        RadioButton6.ForeColor = IIf(DarkMode = True, Color.LightBlue, Color.Blue)

        If DarkMode = True Then
            BasePanel.BackColor = BaseMiddleColor2
        End If
        OperationPanel.BackColor = IIf(DarkMode = True, BaseMiddleColor, BaseMiddleColor2)
        Panel2.BackColor = OperationPanel.BackColor

        ' Reads font, colour and window placement before the radio buttons and the sample label
        ' are set from them.
        Call FrmPfDrawString_RegistrySub("Get")
        LocX = -1
        OkCtr = 0

        ' １）toolstripの制御
        TsExit.Enabled = True
        TsSave.Enabled = False
        TsOriginal.Enabled = False
        ' Deleting is offered only when an earlier text layer was passed in.
        TsStringDelete.Enabled = IIf(SrcStringImage Is Nothing, False, True)
        OkBtn.Enabled = False
        CancelBtn.Enabled = False
        SaveBtnPush = False
        SsLabel1.Text = "[Esc]閉じる"
        SsLabel2.Text = ""

        ' 一般設定の「注釈・コメント文字入力ダイアログ」の文字サイズをテキストボックスに適用
        TextBox1.Font = New Font(TextBox1.Font.Name, CInt(GetSetting("TALNOREL_Diary.NP", "StartUp", "CmtFontSize", "10")))


        ' ２）渡された写真の保存と描画する位置の指示、保存ボタン無効
        ' 現在の文字入り写真にパラメータの文字入り写真をセット
        CurStringImage = SrcStringImage

        ' 次のサイズでpictureBoxを配置
        Panel1.Size = PanelSizeSave
        ' Centres the panel inside BasePanel; the Resize handler repeats this.
        Panel1.Location = New Point((BasePanel.Width - Panel1.Width) \ 2, (BasePanel.Height - Panel1.Height) \ 2)      ' 中央に配置（塗り足す背景を）
        PictureBox1.Size = PicBoxSizeSave
        PictureBox1.Location = PicBoxLocationSave
        ' Shows the photo with any earlier text layer on top of it.
        PictureBox1.Image = OverlapFunction(SrcStringImage)

        ' フォトフレームのズーム率
        pZoom = SrcImage.Width / PictureBox1.Width

        ' フォント色指定のラジオボタンセット
        Select Case FColorType
            Case 0
                RadioButton1.Checked = True
            Case 1
                RadioButton2.Checked = True
            Case 2
                RadioButton3.Checked = True
            Case 3
                RadioButton4.Checked = True
            Case 4
                RadioButton5.Checked = True
            Case 5
                RadioButton6.Checked = True
        End Select

        ' サンプル文字列の設定
        Call SampleStringFontSetSub()
        Call SampleStringColorSetSub()

        ' 描画位置の設定
        LocLbl.Text = "指定されていません"

        ' 年月日のボタンの文字列（YYYY/MM/DD）の設定
        Dim objExifInfo As New LorraRia.ExifInfo
        ' An empty DateTimeOriginal means the photo carries no shooting date, and the date button
        ' is disabled.
        Call objExifInfo.GetExifInfo(SrcImage, "")
        If objExifInfo.DateTimeOriginal <> "" Then
            ' Takes an EXIF "YYYY:MM:DD HH:MM:SS" value, drops the last three characters (":SS"),
            ' and then replaces the 5th and 8th characters to give "YYYY/MM/DD HH:MM".
            DateTimeStr = objExifInfo.DateTimeOriginal.Substring(0, objExifInfo.DateTimeOriginal.Length - 3)
            Mid(DateTimeStr, 5, 1) = "/"
            Mid(DateTimeStr, 8, 1) = "/"
            DateTimeBtn.Cursor = Cursors.Hand
            ToolTip1.SetToolTip(DateTimeBtn, "撮影日時（" & DateTimeStr & "）を入力する")
        Else
            DateTimeStr = ""
            DateTimeBtn.Enabled = False
            ToolTip1.SetToolTip(DateTimeBtn, "Exif情報から撮影日時を取得できませんでした")
        End If
        objExifInfo = Nothing
    End Sub

    '　フォームのサイズが変更されたとき（Resize）
    Private Sub FrmPfDrawString_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        ' Keeps the photo panel centred when the form size changes.
        Panel1.Location = New Point((BasePanel.Width - Panel1.Width) \ 2, (BasePanel.Height - Panel1.Height) \ 2)        ' 中央に再配置
        ' Centres the OK/Cancel pair with a 20-pixel gap between them: in a 300-wide panel with
        ' two 80-wide buttons, OK sits at (300-180)\2 = 60 and Cancel at 60+80+20 = 160.
        OkBtn.Left = (Panel2.Width - (OkBtn.Width + CancelBtn.Width + 20)) \ 2
        CancelBtn.Left = OkBtn.Right + 20
    End Sub

    Public Sub StatusStrip1_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles StatusStrip1.Paint
        Dim GD As New LorraRia.Gradation
        Call GD.ControlGradation(StatusStrip1, e.Graphics, BaseMiddleColor, BaseLightColor, SystemColors.Control, 3)
    End Sub

    '　フォームが操作可能になった時（Shown）
    Private Sub frmPfDrawString_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Only from this point do radio button changes count as user actions.
        TextBox1.Focus()
        LoadSw = True
    End Sub

    ' フォームが閉じられる時（Closing）
    Private Sub FrmPfDrawString_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' この画面のレジストリセット
        Call FrmPfDrawString_RegistrySub("Save")

        ' 保存せずに編集操作中の時は、メッセージをだし確認する
        If SaveBtnPush = False And (TsSave.Enabled = True Or CurStringImage IsNot SrcStringImage) Then
            If MsgBox("更新されている可能性があります。保存せずに終了しても良いですか？", MsgBoxStyle.YesNo, "徒然Diary.NX") = MsgBoxResult.No Then
                e.Cancel = True
                Exit Sub
            End If
        End If

        ' Closes a help window opened by TsHelp; only the first one found is closed.
        For Each objForm As Form In Application.OpenForms
            If objForm.Name = "frmHelp" Then
                objForm.Close()
                Exit Sub
            End If
        Next
    End Sub

    '　ツールバーの上にマウスが来た時（MouseEnter）
    Private Sub ToolStrip1_MouseEnter(sender As Object, e As EventArgs) Handles TsExit.MouseEnter, TsHelp.MouseEnter, _
                                                                                TsOriginal.MouseEnter, TsSave.MouseEnter, TsStringDelete.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub

    '　ツールバーの上からマウスが離れた時（MouseLeave）
    Private Sub ToolStrip1_MouseLeave(sender As Object, e As EventArgs) Handles TsExit.MouseLeave, TsHelp.MouseLeave, _
                                                                                TsOriginal.MouseLeave, TsSave.MouseLeave, TsStringDelete.MouseLeave
        Me.Cursor = Cursors.Default
    End Sub

    '　ツールバーがクリックされた時（ItemClicked）
    Private Sub ToolStrip1_ItemClicked(sender As Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked
        Select Case e.ClickedItem.Name
            Case "TsExit"
                Me.Close()
            Case "TsSave"
                ' The flag is set before Close so that Closing skips its confirmation and the
                ' caller sees the update.
                SaveBtnPush = True
                Me.Close()
            Case "TsOriginal"
                If MsgBox("この画面を開いた時の写真に戻していいですか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                    ' Returns to the layer passed in and discards every commit made in this
                    ' session.
                    CurStringImage = SrcStringImage

                    PictureBox1.Image = OverlapFunction(SrcStringImage)
                    ' Clears the position so that later typing does not redraw until the user
                    ' double-clicks again.
                    LocX = -1

                    TsSave.Enabled = False
                    TsOriginal.Enabled = False
                    TsStringDelete.Enabled = IIf(SrcStringImage Is Nothing, False, True)
                    SsLabel1.Text = "[Esc]閉じる"
                End If
            Case "TsStringDelete"
                If MsgBox("全ての文字列を消去してもいいですか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                    CurStringImage = Nothing
                    ' The bare photo is shown directly. StringDrawSub's disposal check skips
                    ' SrcImage, so it is never disposed.
                    PictureBox1.Image = SrcImage

                    LocX = -1
                    ' Save stays available because an empty layer is a change from what was passed
                    ' in.
                    TsSave.Enabled = True
                    TsOriginal.Enabled = False
                    TsStringDelete.Enabled = False
                    SsLabel1.Text = "[Esc]閉じる"
                End If
            Case "TsHelp"
                Dim objForm As New TRZR_Help.NX.frmHelp
                objForm.cmdLinkAddress = "Benri.htm#0010"
                objForm.Show(Me)
        End Select
    End Sub

    Private Sub OkBtn_Click(sender As Object, e As EventArgs) Handles OkBtn.Click
        ' The preview becomes the committed layer. Since Canvas1Save is then the same object as
        ' CurStringImage, the next StringDrawSub will not dispose it.
        CurStringImage = Canvas1Save

        ' Rebuilds the display from the photo and the committed layer.
        PictureBox1.Image = OverlapFunction(CurStringImage)
        TextBox1.Text = ""
        ' Ends the pending string: text and position are cleared, so the next string needs a new
        ' double-click.
        LocX = -1
        OkCtr += 1
        Label6.Text = ""
        LocLbl.Text = "指定されていません"

        TsSave.Enabled = True
        TsOriginal.Enabled = True
        TsStringDelete.Enabled = True
        OkBtn.Enabled = False
        CancelBtn.Enabled = False
        SsLabel1.Text = "[Esc]閉じる"
        SsLabel2.Text = ""
    End Sub

    Private Sub CancelBtn_Click(sender As Object, e As EventArgs) Handles CancelBtn.Click
        ' StringDrawSub always runs before Cancel is enabled, so StringImageSave holds the layer
        ' from before the preview.
        CurStringImage = StringImageSave

        PictureBox1.Image = OverlapFunction(StringImageSave)
        TextBox1.Text = ""
        LocX = -1
        Label6.Text = ""
        LocLbl.Text = "指定されていません"

        ' Save is offered if anything was committed or the layer differs from the one passed in;
        ' Original is offered only after a commit.
        TsSave.Enabled = IIf(OkCtr > 0 Or CurStringImage IsNot SrcStringImage, True, False)
        TsOriginal.Enabled = IIf(OkCtr > 0, True, False)
        TsStringDelete.Enabled = IIf(CurStringImage Is Nothing, False, True)
        OkBtn.Enabled = False
        CancelBtn.Enabled = False
        SsLabel1.Text = "[Esc]閉じる"
        SsLabel2.Text = ""
    End Sub

    Private Sub frmPfDrawString_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            ' Esc throws away a pending preview if there is one, and otherwise closes the form.
            Case Keys.Escape
                If CancelBtn.Enabled = True Then
                    CancelBtn.PerformClick()
                    ' Suppressing the key stops the Esc or Enter keystroke from also reaching the
                    ' focused control.
                    e.SuppressKeyPress = True
                Else
                    Me.Close()
                End If
            Case Keys.Enter
                If OkBtn.Enabled = True Then
                    OkBtn.PerformClick()
                    e.SuppressKeyPress = True
                End If
        End Select
    End Sub

    '　描画する文字列を撮影日時（年月日）にするボタンがクリックされた時（Click）
    Private Sub DateTimeBtn_Click(sender As Object, e As EventArgs) Handles DateTimeBtn.Click
        If DateTimeStr <> "" Then
            ' A space is added when the text box already holds text, so the date is appended as a
            ' separate word.
            If TextBox1.Text.Length > 0 Then
                TextBox1.Text &= " "
            End If
            ' Changing the text raises TextChanged, which redraws the preview if a position is
            ' already set.
            TextBox1.Text &= DateTimeStr

            TextBox1.SelectionStart = TextBox1.Text.Length
            TextBox1.Focus()
        End If
    End Sub

    '　描画する文字列を今日の日付にするボタンがクリックされた時（Click）
    Private Sub TodayBtn_Click(sender As Object, e As EventArgs) Handles TodayBtn.Click
        If TextBox1.Text.Length > 0 Then
            TextBox1.Text &= " "
        End If
        ' Appends today's date in the same year/month/day form as the EXIF date, spaced like
        ' DateTimeBtn.
        TextBox1.Text &= DateTime.Now.ToString("yyyy/MM/dd")

        TextBox1.SelectionStart = TextBox1.Text.Length
        TextBox1.Focus()
    End Sub

    '　文字色のチェックボタンが変更されたとき（CheckedChanged）
    Private Sub RadioButton_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton1.CheckedChanged, RadioButton2.CheckedChanged, _
                                                                                     RadioButton3.CheckedChanged, RadioButton4.CheckedChanged, _
                                                                                     RadioButton5.CheckedChanged, RadioButton6.CheckedChanged
        ' Ignores the checks made by Load before the form is shown.
        If LoadSw = False Then Exit Sub

        ' チェックボタンの選択に応じた処理
        Select Case DirectCast(sender, System.Windows.Forms.RadioButton).Name
            Case "RadioButton1"
                FColorType = 0
            Case "RadioButton2"
                FColorType = 1
            Case "RadioButton3"
                FColorType = 2
            Case "RadioButton4"
                FColorType = 3
            Case "RadioButton5"
                FColorType = 4
            Case "RadioButton6"
                FColorType = 5
        End Select

        ' サンプル文字列の色と背景指定
        Call SampleStringColorSetSub()

        ' 描画文字列があって、描画位置が設定されていればフォトフレームの写真に描画する
        If TextBox1.Text.Trim <> "" And LocX >= 0 Then
            Call StringDrawSub()
        End If
    End Sub

    '　表示フォントを指定するボタンがクリックされた時（Click）
    Private Sub FontBtn_Click(sender As Object, e As EventArgs) Handles FontBtn.Click
        FontDialog1.FontMustExist = True                        ' フォント名が存在しない時のエラーを表示する
        FontDialog1.ShowColor = False                           ' 色を選択するコントロールを表示しない
        FontDialog1.ShowEffects = False                         ' 取り消し線などの効果を指定するコントロールを表示しない
        FontDialog1.MinSize = 8                                 ' 表示される最小のフォントサイズ（ポイント数）
        FontDialog1.MaxSize = 20                                ' 表示される最大のフォントサイズ（ポイント数）
        FontDialog1.AllowVerticalFonts = False                  ' 縦書きフォントは列挙しない
        FontDialog1.FixedPitchOnly = False                      ' 固定ピッチフォント以外も選択できるようにする
        FontDialog1.AllowVectorFonts = True                     ' ベクターフォントを選択できるようにする
        ' Opens the dialog on the current font name and size; the style is not preset.
        FontDialog1.Font = New Font(FontName, FontSize)
        FontDialog1.ShowHelp = True
        If FontDialog1.ShowDialog() = DialogResult.OK Then
            FontName = FontDialog1.Font.Name
            ' With ShowEffects off, the returned style is one of the four values 0 to 3.
            FontStyle = FontDialog1.Font.Style
            ' Font.Size is a Single and assigning it to the Integer field rounds it to a whole
            ' point size.
            FontSize = FontDialog1.Font.Size

            ' サンプル文字列のフォントと色設定
            Call SampleStringFontSetSub()
            Call SampleStringColorSetSub()

            ' Save is enabled even when no string is being previewed.
            TsSave.Enabled = True

            ' 描画文字列があって、描画位置が設定されていればフォトフレームの写真に描画する
            If TextBox1.Text.Trim <> "" And LocX >= 0 Then
                Call StringDrawSub()
            End If
        End If
    End Sub

    '　フォントダイアログでヘルプボタンがクリックされた時（HelpRequest）
    Private Sub FontDialog1_HelpRequest(sender As Object, e As EventArgs) Handles FontDialog1.HelpRequest
        ' Explains that sizes beyond the 8 to 20 list can be typed in, up to 200pt.
        MsgBox("該当するフォントサイズの候補が存在しない場合は直接手入力することができます" & vbCrLf & _
               "手入力できる最大のフォントサイズは、200ptです")
    End Sub

    '　文字列の背景を設けチェックボックスがクリックされた時（CheckedChanged）
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        ' 描画文字列があって、描画位置が設定されていればフォトフレームの写真に描画する
        If TextBox1.Text.Trim <> "" And LocX >= 0 Then
            ' Turning the background on or off redraws the preview with or without the silver box.
            Call StringDrawSub()
        End If
    End Sub

    '　描画する文字列が変更されたとき（TextChanged）
    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged
        ' Label6 shows the text as a sample in the chosen font and colour.
        Label6.Text = TextBox1.Text

        ' 描画文字列があって、描画位置が設定されていればフォトフレームの写真に描画する
        If TextBox1.Text.Trim <> "" AndAlso LocX >= 0 Then
            Call StringDrawSub()
        End If
    End Sub

    '　描画する位置をダブルクリックした時（MouseDoubleClick）
    Private Sub PictureBox1_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles PictureBox1.MouseDoubleClick
        ' 描画する文字列があれば描画する位置をセット
        If TextBox1.Text.Trim <> "" Then
            ' Turns picture box coordinates into photo pixels, rounded into the Integer fields.
            LocX = e.X * pZoom
            LocY = e.Y * pZoom
            LocLbl.Text = "X=" & LocX & ",Y=" & LocY

            ' フォトフレームの写真に描画する
            Call StringDrawSub()

            OkBtn.Enabled = True
            CancelBtn.Enabled = True

            ' The tool buttons stay disabled until the pending string is committed or cancelled.
            TsSave.Enabled = False
            TsOriginal.Enabled = False
            TsStringDelete.Enabled = False
            SsLabel2.Text = "[Enter]確定"
        End If

    End Sub

    '　フォトフレームの写真を取得、新規写真に描画設定、描画、描画後写真の作成とセット
    Private Sub StringDrawSub()
        ' 現在の写真を文字入り写真保存変数にセット
        StringImageSave = CurStringImage

        ' 新規写真を作成し描画の下地作成
        Dim Canvas1 As New Bitmap(SrcImage.Width, SrcImage.Height)                              ' 新規のビットマップイメージ
        Dim g1 As Graphics = Graphics.FromImage(Canvas1)                                        ' ビットマップイメージの新規Graphicsオブジェクト

        If Not CurStringImage Is Nothing Then
            ' 文字入り写真があれば新規写真に描画
            g1.DrawImage(CurStringImage, 0, 0, SrcImage.Width, SrcImage.Height)

        End If

        ' 描画するフォントのパラメータセット
        Dim f1 As Font = Nothing
        ' The point size is scaled by pZoom so that the text appears on the full-size photo at the
        ' size shown in the sample.
        Dim f2 As Single = FontSize * pZoom
        Select Case FontStyle
            Case 0
                f1 = New Font(FontName, f2, System.Drawing.FontStyle.Regular)
            Case 1
                f1 = New Font(FontName, f2, System.Drawing.FontStyle.Bold)
            Case 2
                f1 = New Font(FontName, f2, System.Drawing.FontStyle.Italic)
            Case 3
                f1 = New Font(FontName, f2, System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic)
        End Select

        If CheckBox1.Checked = True Then
            ' フォトフレームの文字列と座標から文字列の大きさを取得し同枠に合わせたサイズでシルバーで塗り潰す
            Dim TextSize As Size = TextRenderer.MeasureText(g1, TextBox1.Text, f1)

            Dim b1 = New SolidBrush(Color.Silver)
            g1.FillRectangle(b1, LocX - 5, LocY, TextSize.Width + 10, TextSize.Height)
            b1.Dispose()
        End If

        ' 描画
        Dim b2 As New SolidBrush(Label6.ForeColor)
        g1.DrawString(TextBox1.Text, f1, b2, LocX, LocY)

        b2.Dispose()
        f1.Dispose()

        ' Disposes the previous preview unless OK has made it the committed layer.
        If Canvas1Save IsNot Nothing AndAlso Canvas1Save IsNot CurStringImage Then
            Canvas1Save.Dispose()
        End If
        Canvas1Save = Canvas1

        ' 描画された新規写真とフォトフレームの写真を重ねた新規ビットマップイメージの作成
        Dim Canvas2 As New Bitmap(SrcImage.Width, SrcImage.Height)

        ' ビットマップ イメージの新規作成された Graphics オブジェクト
        Dim g2 As Graphics = Graphics.FromImage(Canvas2)

        ' 引数の Image オブジェクトを指定の位置に描画する
        g2.DrawImage(SrcImage, 0, 0, SrcImage.Width, SrcImage.Height)
        g2.DrawImage(Canvas1, 0, 0)

        g1.Dispose()
        g2.Dispose()

        ' フォトフレームに写真をセット
        Dim OldImage As Image = PictureBox1.Image
        PictureBox1.Image = Canvas2
        If OldImage IsNot Nothing AndAlso OldImage IsNot SrcImage Then
            OldImage.Dispose()
        End If

        ' Esc now discards the preview instead of closing the form.
        SsLabel1.Text = "[Esc]取り消す"
    End Sub

    ''' <summary>
    ''' Returns a new bitmap of the photo with the given layer on top, or just a copy of the photo
    ''' when the layer is Nothing.
    ''' </summary>
    Private Function OverlapFunction(StringImage As Image) As Image
        ' 新規写真を作成し描画の下地作成
        Dim Canvas1 As New Bitmap(SrcImage.Width, SrcImage.Height)                              ' 新規のビットマップイメージ
        Dim g1 As Graphics = Graphics.FromImage(Canvas1)                                        ' ビットマップイメージの新規Graphicsオブジェクト

        ' フォトフレームの写真を描画
        g1.DrawImage(SrcImage, 0, 0, SrcImage.Width, SrcImage.Height)

        If Not StringImage Is Nothing Then
            ' 文字入り写真があれば新規写真に描画
            g1.DrawImage(StringImage, 0, 0, StringImage.Width, StringImage.Height)

        End If

        g1.Dispose()

        ' 描画された新規写真を返す
        OverlapFunction = Canvas1
    End Function

    '　フォントの指定をサンプル文字列に反映する（Sub）
    Private Sub SampleStringFontSetSub()
        Dim f1 As Font = Nothing
        Select Case FontStyle
            Case 0
                f1 = New Font(FontName, FontSize, System.Drawing.FontStyle.Regular)
            Case 1
                f1 = New Font(FontName, FontSize, System.Drawing.FontStyle.Bold)
            Case 2
                f1 = New Font(FontName, FontSize, System.Drawing.FontStyle.Italic)
            Case 3
                f1 = New Font(FontName, FontSize, System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic)
        End Select

        ' Sets the sample at the unscaled point size, which is what the user sees in the font
        ' dialog.
        Label6.Font = f1
    End Sub

    '　文字色の指定をサンプル文字列に反映する（Sub）
    Private Sub SampleStringColorSetSub()
        Select Case FColorType
            Case 0
                Label6.ForeColor = Color.Black
            Case 1
                Label6.ForeColor = Color.White
            Case 2
                Label6.ForeColor = Color.Red
            Case 3
                Label6.ForeColor = Color.Yellow
            Case 4
                Label6.ForeColor = Color.Green
            Case 5
                Label6.ForeColor = Color.Blue
        End Select

        ' A fixed gray background keeps every choice, white and yellow included, readable on the
        ' sample.
        Label6.BackColor = Color.Gray
    End Sub

    '　レジストリ情報の取得と保存（Sub）
    Private Sub FrmPfDrawString_RegistrySub(ByRef Syori As String)
        Select Case Syori
            Case "Get"
                ' Falls back to the current state when nothing is stored. Position and size are
                ' restored only for a normal window, so a maximised one keeps its default bounds.
                Dim iWState As Integer = GetSetting("TALNOREL_Diary.NP", "PfDrawString", "wState", CInt(Me.WindowState))
                Me.WindowState = iWState
                If iWState = FormWindowState.Normal Then
                    Me.Left = GetSetting("TALNOREL_Diary.NP", "PfDrawString", "meLeft", Me.Left)
                    Me.Top = GetSetting("TALNOREL_Diary.NP", "PfDrawString", "meTop", Me.Top)
                    Me.Width = GetSetting("TALNOREL_Diary.NP", "PfDrawString", "meWidth", Me.Width)
                    Me.Height = GetSetting("TALNOREL_Diary.NP", "PfDrawString", "meHeight", Me.Height)
                End If
                Me.WindowState = iWState

                ' The defaults apply on first use: black, a Regular font named as stored, at 20pt.
                FColorType = CInt(GetSetting("TALNOREL_Diary.NP", "PfDrawString", "FColorType", "0"))
                FontName = GetSetting("TALNOREL_Diary.NP", "PfDrawString", "FontName", "メイリオ")
                FontStyle = CInt(GetSetting("TALNOREL_Diary.NP", "PfDrawString", "FontStyle", "0"))
                FontSize = CInt(GetSetting("TALNOREL_Diary.NP", "PfDrawString", "FontSize", "20"))

            Case "Save"
                ' 使われなくなった値をレジストリから消去する
                Dim regkey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\VB and VBA Program Settings\TALNOREL_Diary.NP\PfDrawString", True)

                If Not regkey Is Nothing Then
                    regkey.DeleteValue("FontColor", False)                                              ' レジストリから消去
                    regkey.Close()                                                                      ' レジストリキーを閉じる
                End If

                ' GetSetting reads these same keys on the next open.
                SaveSetting("TALNOREL_Diary.NP", "PfDrawString", "wState", CInt(Me.WindowState))
                SaveSetting("TALNOREL_Diary.NP", "PfDrawString", "meLeft", Me.Left)
                SaveSetting("TALNOREL_Diary.NP", "PfDrawString", "meTop", Me.Top)
                SaveSetting("TALNOREL_Diary.NP", "PfDrawString", "meWidth", Me.Width)
                SaveSetting("TALNOREL_Diary.NP", "PfDrawString", "meHeight", Me.Height)

                SaveSetting("TALNOREL_Diary.NP", "PfDrawString", "FColorType", FColorType)
                SaveSetting("TALNOREL_Diary.NP", "PfDrawString", "FontName", FontName)
                SaveSetting("TALNOREL_Diary.NP", "PfDrawString", "FontStyle", FontStyle)
                SaveSetting("TALNOREL_Diary.NP", "PfDrawString", "FontSize", FontSize)
        End Select
    End Sub

    Private Sub ToolStrip1_MouseEnter_ToolTip(sender As Object, e As EventArgs) Handles TsExit.MouseEnter, _
                                                                   TsOriginal.MouseEnter, _
                                                                   TsSave.MouseEnter, _
                                                                   TsStringDelete.MouseEnter
        ' Turns off the toolbar's own item tooltips so that only the balloon shows, and
        ' ToolStrip1_MouseMove turns them back on.
        ToolStrip1.ShowItemToolTips = False
        ToolTip1.AutoPopDelay = 5000
        ToolTip1.IsBalloon = True
        ' Shows the hovered item's ToolTipText as a balloon on the toolbar.
        Me.ToolTip1.SetToolTip(ToolStrip1, sender.tooltiptext)
    End Sub

    Private Sub ToolStrip1_MouseMove(sender As Object, e As MouseEventArgs) Handles ToolStrip1.MouseMove
        ToolStrip1.ShowItemToolTips = True
    End Sub

    Private Sub ToolTip1_Popup(sender As Object, e As PopupEventArgs) Handles ToolTip1.Popup
        ' Every popup from ToolTip1 gets this fixed size.
        e.ToolTipSize = New Size(500, 50)
    End Sub

End Class
End Namespace
