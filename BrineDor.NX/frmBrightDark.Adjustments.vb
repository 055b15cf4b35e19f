' Commits or cancels live previews of contrast, brightness, colour-balance, grayscale and sepia
' adjustments, draws a histogram of whatever image is on display, and handles undo/redo, wheel
' zoom, drag panning and saved window state. Each trackbar preview rebuilds WkImage from the
' committed CurImage. OK first pushes an undo entry holding the before and after images, then
' makes WkImage the new CurImage; cancel discards WkImage. Every change to the displayed image
' goes through HistCountAndDrawSub, which fills the bin arrays with HistCountSub, finds the shared
' scale MAX, then draws into PictureBox4 with HistDrawSub. Undo entries are parallel arrays
' indexed by UndoCtr, with UndoMax as the redo limit.
Option Explicit On
Namespace BrineDor.NX
Partial Public Class frmBrightDark
    Inherits System.Windows.Forms.Form

    'トラックバー4[コントラスト]OKボタン
    Private Sub OkBtn2_Click(sender As Object, e As EventArgs) Handles OkBtn2.Click
        ' UndoSaveSub must run before CurImage is overwritten, because it stores CurImage as the
        ' before-image and WkImage as the result; code 3 is the contrast entry in the tooltip
        ' tables.
        UndoSaveSub(3)
        CurImage = WkImage
        Panel12.Visible = False
        CurPanel = 0
        MenuStatusSub1(True)
        'StripMenu
        TsSave.Enabled = True
        TsOriginal.Enabled = True
        'ステータスバー
        SsLabel1.Text = ""
        SsLabel2.Text = "[Esc]ｳｲﾝﾄﾞｳを閉じる"
        ' The Undo/Redo hint is written only when at least one undo entry exists; otherwise label
        ' 3 keeps whatever text it had.
        If UndoCtr > 0 Then
            SsLabel3.Text = "[←]Undo [→]Redo"
        End If
    End Sub

    'トラックバー4[コントラスト]中止ボタン
    Private Sub CanBtn2_Click(sender As Object, e As EventArgs) Handles CanBtn2.Click
        ' Cancel discards the preview by pointing WkImage back at the committed CurImage. No undo
        ' entry is pushed, and the histogram is recounted so it matches the committed image again.
        WkImage = CurImage
        PictureBox2.Image = CurImage
        HistCountAndDrawSub(WkImage)
        Panel12.Visible = False
        CurPanel = 0
        MenuStatusSub1(True)
        MenuStatusSub2(True)
        'ステータスバー
        SsLabel1.Text = ""
        SsLabel2.Text = "[Esc]ｳｲﾝﾄﾞｳを閉じる"
        If UndoCtr > 0 Then
            SsLabel3.Text = "[←]Undo [→]Redo"
        End If
    End Sub

    'トラックバー5[明るさ]トラックバー
    Private Sub TrackBar3_Scroll(sender As Object, e As EventArgs)
        ' Scroll comes from the user moving the thumb, so it refreshes without the LoadSw check.
        TB3DispSub()
    End Sub

    Private Sub TrackBar3_ValueChanged(sender As Object, e As EventArgs)
        ' ValueChanged also fires when Value is set from code, so LoadSw stops values assigned
        ' during loading from rendering a preview.
        If LoadSw = True Then 'If文追加
            TB3DispSub()
        End If
    End Sub

    Private Sub TB3DispSub()
        ' Both handlers are detached while the preview is rebuilt so nothing done here can
        ' re-enter it; they are attached again at the end.
        RemoveHandler TrackBar3.Scroll, AddressOf TrackBar3_Scroll
        RemoveHandler TrackBar3.ValueChanged, AddressOf TrackBar3_ValueChanged
        Label3.Text = TrackBar3.Value
        ' The preview is always derived from the committed CurImage, not the previous WkImage, so
        ' dragging back and forth never stacks adjustments.
        WkImage = AdjustBrightness(CurImage, TrackBar3.Value)
        PictureBox2.Image = WkImage
        HistCountAndDrawSub(WkImage)
        OkBtn3.Enabled = True
        AddHandler TrackBar3.Scroll, AddressOf TrackBar3_Scroll
        AddHandler TrackBar3.ValueChanged, AddressOf TrackBar3_ValueChanged
    End Sub

    'トラックバー5[明るさ]OKボタン
    Private Sub OkBtn3_Click(sender As Object, e As EventArgs) Handles OkBtn3.Click
        ' Code 4 tags this entry as a brightness adjustment for the undo/redo tooltip text.
        UndoSaveSub(4)
        CurImage = WkImage
        Panel13.Visible = False
        CurPanel = 0
        MenuStatusSub1(True)
        'StripMenu
        TsSave.Enabled = True
        TsOriginal.Enabled = True
        'ステータスバー
        SsLabel1.Text = ""
        SsLabel2.Text = "[Esc]ｳｲﾝﾄﾞｳを閉じる"
        If UndoCtr > 0 Then
            SsLabel3.Text = "[←]Undo [→]Redo"
        End If
    End Sub

    'トラックバー5[明るさ]中止ボタン
    Private Sub CanBtn3_Click(sender As Object, e As EventArgs) Handles CanBtn3.Click
        ' Same cancel sequence as contrast: revert WkImage, redisplay, recount, hide the panel.
        WkImage = CurImage
        PictureBox2.Image = CurImage
        HistCountAndDrawSub(WkImage)
        Panel13.Visible = False
        CurPanel = 0
        MenuStatusSub1(True)
        MenuStatusSub2(True)
        'ステータスバー
        SsLabel1.Text = ""
        SsLabel2.Text = "[Esc]ｳｲﾝﾄﾞｳを閉じる"
        If UndoCtr > 0 Then
            SsLabel3.Text = "[←]Undo [→]Redo"
        End If
    End Sub

    'トラックバー6[色合い]トラックバー
    Private Sub TrackBar4_5_6_Scroll(sender As Object, e As EventArgs)
        TB4DispSub()
    End Sub

    Private Sub TrackBar4_5_6_ValueChanged(sender As Object, e As EventArgs)
        If LoadSw = True Then 'If文追加
            TB4DispSub()
        End If
    End Sub

    Private Sub TB4DispSub()
        ' The three colour trackbars share one pair of handlers, so each of them is detached from
        ' both events before any value is read.
        RemoveHandler TrackBar4.Scroll, AddressOf TrackBar4_5_6_Scroll
        RemoveHandler TrackBar4.ValueChanged, AddressOf TrackBar4_5_6_ValueChanged
        RemoveHandler TrackBar5.Scroll, AddressOf TrackBar4_5_6_Scroll
        RemoveHandler TrackBar5.ValueChanged, AddressOf TrackBar4_5_6_ValueChanged
        RemoveHandler TrackBar6.Scroll, AddressOf TrackBar4_5_6_Scroll
        RemoveHandler TrackBar6.ValueChanged, AddressOf TrackBar4_5_6_ValueChanged
        Label4.Text = TrackBar4.Value
        Label5.Text = TrackBar5.Value
        Label6.Text = TrackBar6.Value
        ' Each trackbar value v becomes a factor v/50+1: v=0 gives 1.0, v=25 gives 1.5, v=-25
        ' gives 0.5. TrackBar4, 5 and 6 supply the first, second and third factor.
        WkImage = CreateColorCorrectedImage(CurImage, TrackBar4.Value / 50.0F + 1.0F, _
            TrackBar5.Value / 50.0F + 1.0F, TrackBar6.Value / 50.0F + 1.0F)
        PictureBox2.Image = WkImage
        HistCountAndDrawSub(WkImage)
        OkBtn4.Enabled = True
        AddHandler TrackBar4.Scroll, AddressOf TrackBar4_5_6_Scroll
        AddHandler TrackBar4.ValueChanged, AddressOf TrackBar4_5_6_ValueChanged
        AddHandler TrackBar5.Scroll, AddressOf TrackBar4_5_6_Scroll
        AddHandler TrackBar5.ValueChanged, AddressOf TrackBar4_5_6_ValueChanged
        AddHandler TrackBar6.Scroll, AddressOf TrackBar4_5_6_Scroll
        AddHandler TrackBar6.ValueChanged, AddressOf TrackBar4_5_6_ValueChanged
    End Sub

    'トラックバー6[色合い]OKボタン
    Private Sub OkBtn4_Click(sender As Object, e As EventArgs) Handles OkBtn4.Click
        ' Code 7 tags this entry as a colour-balance adjustment.
        UndoSaveSub(7)
        CurImage = WkImage
        Panel14.Visible = False
        CurPanel = 0
        MenuStatusSub1(True)
        'StripMenu
        TsSave.Enabled = True
        TsOriginal.Enabled = True
        'ステータスバー
        SsLabel1.Text = ""
        SsLabel2.Text = "[Esc]ｳｲﾝﾄﾞｳを閉じる"
        If UndoCtr > 0 Then
            SsLabel3.Text = "[←]Undo [→]Redo"
        End If
    End Sub

    'トラックバー6[色合い]中止ボタン
    Private Sub CanBtn4_Click(sender As Object, e As EventArgs) Handles CanBtn4.Click
        WkImage = CurImage
        PictureBox2.Image = CurImage
        HistCountAndDrawSub(WkImage)
        Panel14.Visible = False
        CurPanel = 0
        MenuStatusSub1(True)
        MenuStatusSub2(True)
        'ステータスバー
        SsLabel1.Text = ""
        SsLabel2.Text = "[Esc]ｳｲﾝﾄﾞｳを閉じる"
        If UndoCtr > 0 Then
            SsLabel3.Text = "[←]Undo [→]Redo"
        End If
    End Sub

    'トラックバー7[グレースケール]トラックバー
    Private Sub TrackBar7_Scroll(sender As Object, e As EventArgs)
        TB7DispSub()
    End Sub

    Private Sub TrackBar7_ValueChanged(sender As Object, e As EventArgs)
        If LoadSw = True Then 'If文追加
            TB7DispSub()
        End If
    End Sub

    Private Sub TB7DispSub()
        RemoveHandler TrackBar7.Scroll, AddressOf TrackBar7_Scroll
        RemoveHandler TrackBar7.ValueChanged, AddressOf TrackBar7_ValueChanged
        Label7.Text = TrackBar7.Value
        ' The factor is (|v-100|/2+50)/100, symmetric around 100: v=100 gives 0.5, v=50 or 150
        ' gives 0.75, and v=0 or 200 gives 1.0.
        WkImage = CreateGrayscaleImage(CurImage, (Math.Abs(TrackBar7.Value - 100) / 2.0F + 50.0F) / 100.0F)
        PictureBox2.Image = WkImage
        HistCountAndDrawSub(WkImage)
        OkBtn5.Enabled = True
        AddHandler TrackBar7.Scroll, AddressOf TrackBar7_Scroll
        AddHandler TrackBar7.ValueChanged, AddressOf TrackBar7_ValueChanged
    End Sub

    'トラックバー7[グレースケール]OKボタン
    Private Sub OkBtn5_Click(sender As Object, e As EventArgs) Handles OkBtn5.Click
        ' Code 10 tags this entry as a grayscale conversion.
        UndoSaveSub(10)
        CurImage = WkImage
        Panel15.Visible = False
        CurPanel = 0
        MenuStatusSub1(True)
        'StripMenu
        TsSave.Enabled = True
        TsOriginal.Enabled = True
        'ステータスバー
        SsLabel1.Text = ""
        SsLabel2.Text = "[Esc]ｳｲﾝﾄﾞｳを閉じる"
        If UndoCtr > 0 Then
            SsLabel3.Text = "[←]Undo [→]Redo"
        End If
    End Sub

    'トラックバー7[グレースケール]中止ボタン
    Private Sub CanBtn5_Click(sender As Object, e As EventArgs) Handles CanBtn5.Click
        WkImage = CurImage
        PictureBox2.Image = CurImage
        HistCountAndDrawSub(WkImage)
        Panel15.Visible = False
        CurPanel = 0
        MenuStatusSub1(True)
        MenuStatusSub2(True)
        'ステータスバー
        SsLabel1.Text = ""
        SsLabel2.Text = "[Esc]ｳｲﾝﾄﾞｳを閉じる"
        If UndoCtr > 0 Then
            SsLabel3.Text = "[←]Undo [→]Redo"
        End If
    End Sub

    'トラックバー8[セピア調]トラックバー
    Private Sub TrackBar8_Scroll(sender As Object, e As EventArgs)
        TB8DispSub()
    End Sub

    Private Sub TrackBar8_ValueChanged(sender As Object, e As EventArgs)
        If LoadSw = True Then 'If文追加
            TB8DispSub()
        End If
    End Sub

    Private Sub TB8DispSub()
        RemoveHandler TrackBar8.Scroll, AddressOf TrackBar8_Scroll
        RemoveHandler TrackBar8.ValueChanged, AddressOf TrackBar8_ValueChanged
        Label8.Text = TrackBar8.Value
        ' Uses the same symmetric mapping as grayscale, handed to CreateSepiatoneImage.
        WkImage = CreateSepiatoneImage(CurImage, (Math.Abs(TrackBar8.Value - 100) / 2.0F + 50.0F) / 100.0F)
        PictureBox2.Image = WkImage
        HistCountAndDrawSub(WkImage)
        OkBtn6.Enabled = True
        AddHandler TrackBar8.Scroll, AddressOf TrackBar8_Scroll
        AddHandler TrackBar8.ValueChanged, AddressOf TrackBar8_ValueChanged
    End Sub

    'トラックバー8[セピア調]OKボタン
    Private Sub OkBtn6_Click(sender As Object, e As EventArgs) Handles OkBtn6.Click
        ' Code 11 tags this entry as a sepia conversion.
        UndoSaveSub(11)
        CurImage = WkImage
        Panel16.Visible = False
        CurPanel = 0
        MenuStatusSub1(True)
        'StripMenu
        TsSave.Enabled = True
        TsOriginal.Enabled = True
        'ステータスバー
        SsLabel1.Text = ""
        SsLabel2.Text = "[Esc]ｳｲﾝﾄﾞｳを閉じる"
        If UndoCtr > 0 Then
            SsLabel3.Text = "[←]Undo [→]Redo"
        End If
    End Sub

    'トラックバー8[セピア調]中止ボタン
    Private Sub CanBtn6_Click(sender As Object, e As EventArgs) Handles CanBtn6.Click
        WkImage = CurImage
        PictureBox2.Image = CurImage
        HistCountAndDrawSub(WkImage)
        Panel16.Visible = False
        CurPanel = 0
        MenuStatusSub1(True)
        MenuStatusSub2(True)
        'ステータスバー
        SsLabel1.Text = ""
        SsLabel2.Text = "[Esc]ｳｲﾝﾄﾞｳを閉じる"
        If UndoCtr > 0 Then
            SsLabel3.Text = "[←]Undo [→]Redo"
        End If
    End Sub

    'ヒストグラムチェックボックス[輝度]クリックイベント
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs)
        If LoadSw = True Then
            ' The R/G/B handlers are detached so the programmatic Checked changes below do not run
            ' CheckBox2_4_CheckedChanged once per box and redraw three extra times.
            RemoveHandler CheckBox2.CheckedChanged, AddressOf CheckBox2_4_CheckedChanged
            RemoveHandler CheckBox3.CheckedChanged, AddressOf CheckBox2_4_CheckedChanged
            RemoveHandler CheckBox4.CheckedChanged, AddressOf CheckBox2_4_CheckedChanged
            ' Luminance and RGB modes exclude each other: checking luminance clears every channel,
            ' and unchecking it turns all three channels back on.
            If CheckBox1.Checked = True Then
                CheckBox2.Checked = False
                CheckBox3.Checked = False
                CheckBox4.Checked = False
            Else
                CheckBox2.Checked = True
                CheckBox3.Checked = True
                CheckBox4.Checked = True
            End If
            HistCountAndDrawSub(WkImage)
            AddHandler CheckBox2.CheckedChanged, AddressOf CheckBox2_4_CheckedChanged
            AddHandler CheckBox3.CheckedChanged, AddressOf CheckBox2_4_CheckedChanged
            AddHandler CheckBox4.CheckedChanged, AddressOf CheckBox2_4_CheckedChanged
        End If
    End Sub

    'ヒストグラムチェックボックス[R, G, B]クリックイベント
    Private Sub CheckBox2_4_CheckedChanged(sender As Object, e As EventArgs)
        If LoadSw = True Then
            ' CheckBox1's handler is detached so clearing it here does not re-check all three
            ' channel boxes.
            RemoveHandler CheckBox1.CheckedChanged, AddressOf CheckBox1_CheckedChanged
            ' Any checked channel turns luminance off. Unchecking the last channel leaves all four
            ' boxes off, and then only the grid is drawn.
            If CheckBox2.Checked = True OrElse CheckBox3.Checked = True OrElse CheckBox4.Checked = True Then
                CheckBox1.Checked = False
            End If
            HistCountAndDrawSub(WkImage)
            AddHandler CheckBox1.CheckedChanged, AddressOf CheckBox1_CheckedChanged
        End If
    End Sub

    'ヒストグラムカウント計算
    Private Sub HistCountAndDrawSub(ByVal Img As Image)
        ' Exceptions from counting or drawing are swallowed here. A failure only leaves the
        ' histogram stale or partly drawn, and the adjustment handlers carry on.
        Try
            HistCountSub(Img)
            ' MAX is the shared vertical scale. Luminance mode uses the largest gray bin; RGB mode
            ' uses the largest bin across all three channels so the curves stay comparable. For
            ' example, a red peak of 500 and a green peak of 800 give MAX 800, so red tops out at
            ' 5/8 height.
            Select Case CheckBox1.Checked
                Case True
                    MAX = 0
                    For I As Integer = 0 To GRdata.GetUpperBound(0)
                        If GRdata(I) > MAX Then MAX = GRdata(I)
                    Next
                    HistDrawSub()
                Case False
                    MAX = 0
                    For I As Integer = 0 To RRdata.GetUpperBound(0)
                        If RRdata(I) > MAX Then MAX = RRdata(I)
                        If GGdata(I) > MAX Then MAX = GGdata(I)
                        If BBdata(I) > MAX Then MAX = BBdata(I)
                    Next
                    HistDrawSub()
            End Select

        Catch ex As Exception

        End Try

    End Sub

    'ヒストグラムカウントパラメータ取得処理
    Private Sub HistCountSub(ByRef Img As Image)
        Dim bmpScale As Bitmap
        Dim g As Graphics
        Dim bmpData As System.Drawing.Imaging.BitmapData
        Dim Color As Byte() = Nothing

        ' The bins are cleared on every call because the loop below accumulates into them with +=.
        Array.Clear(RRdata, 0, RRdata.Length)
        Array.Clear(GGdata, 0, GGdata.Length)
        Array.Clear(BBdata, 0, BBdata.Length)
        Array.Clear(GRdata, 0, GRdata.Length)

        '元の画像から縮小画像を作成する
        bmpScale = New Bitmap(Img.Width \ 10, Img.Height \ 10) '\は除算演算子
        g = Graphics.FromImage(bmpScale)
        g.DrawImage(Img, 0, 0, Img.Width \ 10, Img.Height \ 10)
        g.Dispose()

        'BitmapをBitmapDataでロックする
        bmpData = bmpScale.LockBits(New Rectangle(0, 0, bmpScale.Width, bmpScale.Height),
            Imaging.ImageLockMode.ReadOnly, Imaging.PixelFormat.Format32bppArgb)
        Try
            ' Locking as Format32bppArgb fixes every pixel at four bytes in blue, green, red,
            ' alpha order, and the stride is exactly width×4. The buffer therefore holds
            ' width×height×4 contiguous bytes, which the offsets below rely on.
            ReDim Color(CType(bmpScale.Width * bmpScale.Height * 4, Integer) - 1)
            Runtime.InteropServices.Marshal.Copy(bmpData.Scan0, Color, 0, Color.Length)
            ' Step 4 lands on each pixel's first byte. For two pixels (bytes 0–7) the bound is 6,
            ' giving I = 0 and 4.
            For I As Long = 0 To Color.GetUpperBound(0) - 1 Step 4
                Select Case CheckBox1.Checked
                    Case True
                        '※グレースケールの場合：元はCCCIR輝度信号計算式ですが、演算誤差防止のためTVのそれを採用
                        Dim X As Integer = 0.299 * Color(I + 2) + 0.587 * Color(I + 1) + 0.114 * Color(I)
                        ' Example: R=255, G=128, B=0 gives 76.245+75.136+0 = 151.381, rounded to
                        ' 151 on assignment to Integer. The weights sum to 1.0, so the clamp only
                        ' catches a floating result slightly over 255, which would otherwise index
                        ' past bin 255.
                        If X > 255 Then X = 255
                        GRdata(X) += 1

                    Case False
                        ' Each byte 0–255 indexes its channel's bin directly.
                        RRdata(Color(I + 2)) += 1
                        GGdata(Color(I + 1)) += 1
                        BBdata(Color(I)) += 1
                End Select
            Next
            bmpScale.UnlockBits(bmpData)
        Catch ex As Exception
            ' The bits are unlocked on the failure path as well, so the bitmap can still be
            ' disposed below.
            bmpScale.UnlockBits(bmpData)
            MsgBox("ヒストグラム用データ計算で異常が発生しました。", MsgBoxStyle.Exclamation, "徒然Diary.NX")
        End Try
        bmpScale.Dispose()
    End Sub

    'ヒストグラムドローイング処理
    Private Sub HistDrawSub()
        Dim H As Integer, D As Integer, I As Integer, J As Integer, Yray As Integer
        Dim HazamaP1 As Integer, HazamaP2 As Integer
        Dim graphic1 As Graphics
        Dim pen1 As Pen
        Dim iPOINTF(255) As PointF

        ' "#,#" groups thousands, so 12345 shows as "12,345"; a MAX of 0 shows as an empty string.
        Label11.Text = MAX.ToString("#,#")
        ' Drawing goes straight onto the control's surface and starts from a white clear on every
        ' call.
        graphic1 = PictureBox4.CreateGraphics()
        graphic1.Clear(System.Drawing.Color.White)
        pen1 = New Pen(System.Drawing.Color.LightGray)

        'グリット縦
        HazamaP1 = PictureBox4.Width \ 10
        ' Grid spacing is a tenth of the box, so a width of 300 gives vertical lines at x = 30,
        ' 60, …, 300.
        For I = HazamaP1 To PictureBox4.Width Step HazamaP1
            graphic1.DrawLine(pen1, I, 0, I, PictureBox4.Height)
        Next

        'グリット横
        HazamaP2 = PictureBox4.Height \ 10
        For J = HazamaP2 To PictureBox4.Height Step HazamaP2
            graphic1.DrawLine(pen1, 0, J, PictureBox4.Width, J)
        Next

        'ヒストグラムドローイング
        Yray = PictureBox4.Height - 2
        ' Each bin's y is Yray − Yray·count/MAX. With height 102 (Yray 100), count = MAX gives y
        ' 0, half of MAX gives 50, and an empty bin gives 100. x is the bin index, so a curve
        ' spans 256 pixels.
        If CheckBox1.Checked = True Then
            ' Each curve swaps in its own pen colour and reuses iPOINTF, so curves are layered
            ' gray, red, green, blue in that order.
            pen1.Dispose()
            pen1 = New Pen(System.Drawing.Color.DarkSlateGray)
            For I = 0 To GRdata.GetUpperBound(0)
                iPOINTF(I) = New PointF(I, Yray - CInt(Yray * (GRdata(I) / MAX)))
            Next
            graphic1.DrawLines(pen1, iPOINTF)
        End If
        If CheckBox2.Checked = True Then
            pen1.Dispose()
            pen1 = New Pen(System.Drawing.Color.Red)
            For I = 0 To RRdata.GetUpperBound(0)
                iPOINTF(I) = New PointF(I, Yray - CInt(Yray * (RRdata(I) / MAX)))
            Next
            graphic1.DrawLines(pen1, iPOINTF)
        End If
        If CheckBox3.Checked = True Then
            pen1.Dispose()
            pen1 = New Pen(System.Drawing.Color.Green)
            For I = 0 To GGdata.GetUpperBound(0)
                iPOINTF(I) = New PointF(I, Yray - CInt(Yray * (GGdata(I) / MAX)))
            Next
            graphic1.DrawLines(pen1, iPOINTF)
        End If
        If CheckBox4.Checked = True Then
            pen1.Dispose()
            pen1 = New Pen(System.Drawing.Color.Blue)
            For I = 0 To BBdata.GetUpperBound(0)
                iPOINTF(I) = New PointF(I, Yray - CInt(Yray * (BBdata(I) / MAX)))
            Next
            graphic1.DrawLines(pen1, iPOINTF)
        End If
        pen1.Dispose()
        graphic1.Dispose()
    End Sub

    '[FormBrite]作業前データセーブ処理 + UNDO/REDO用
    Private Sub UndoSaveSub(ByVal type As Integer)
        ' Entries start at index 1; slot 0 is not written here. Example: UndoCtr 2 becomes 3, and
        ' the three arrays grow to 0..3 keeping earlier entries.
        UndoCtr += 1
        ReDim Preserve UndoImage1(UndoCtr), UndoImage2(UndoCtr), UndoTBtype(UndoCtr)
        UndoTBtype(UndoCtr) = type
        UndoImage1(UndoCtr) = CurImage
        UndoImage2(UndoCtr) = WkImage
        ' UndoMax moves to the new position, so redo entries left beyond it after an undo become
        ' unreachable, and redo is disabled.
        UndoMax = UndoCtr
        tsUndo.Enabled = True
        tsRedo.Enabled = False
    End Sub

    'Undo/Redo 処理後の表示関連
    Private Sub DoUndoRedoSub(ByVal para As Integer)
        ' para is added to the position. Example: UndoMax 3, UndoCtr 3, para −1 gives 2, so entry
        ' 2's result becomes both CurImage and WkImage, and undo and redo are both enabled.
        UndoCtr += para
        CurImage = UndoImage2(UndoCtr)
        WkImage = UndoImage2(UndoCtr)
        PictureBox2.Image = WkImage
        ' Undo is disabled at position 0 and redo at UndoMax.
        tsUndo.Enabled = IIf(UndoCtr = 0, False, True)
        tsRedo.Enabled = IIf(UndoCtr = UndoMax, False, True)
        UndoRedoTooltipSub()
        HistCountAndDrawSub(WkImage)
    End Sub

    'UndoRedoボタンのツールチップ
    Private Sub UndoRedoTooltipSub()
    End Sub

    'UndoRedoボタンのツールチップ
    Private Function ToolTipFunction1(ByVal Type As Integer)
        ' Maps a type code as stored in UndoTBtype to the undo text; unknown codes return an empty
        ' string.
        Select Case Type
            Case 1 : Return "ガンマ補正を取り消す"
            Case 3 : Return "コントラスト調整を取り消す"
            Case 4 : Return "明るさ調整を取り消す"
            Case 7 : Return "色合い調整を取り消す"
            Case 10 : Return "グレースケール変換を取り消す"
            Case 11 : Return "セピア調変換を取り消す"
            Case Else : Return ""
        End Select
    End Function

    'UndoRedoボタンのツールチップ
    Private Function ToolTipFunction2(ByVal Type As Integer)
        ' The same codes map to the redo text here.
        Select Case Type
            Case 1 : Return "ガンマ補正をやり直す"
            Case 3 : Return "コントラスト調整をやり直す"
            Case 4 : Return "明るさ調整をやり直す"
            Case 7 : Return "色合い調整をやり直す"
            Case 10 : Return "グレースケール変換をやり直す"
            Case 11 : Return "セピア調変換をやり直す"
            Case Else : Return ""
        End Select
    End Function

    'ズーミングメソッド（MouseWheel）
    Private Sub PictureBox1_2_MouseWheel(sender As Object, e As MouseEventArgs) _
    Handles PictureBox1.MouseWheel, PictureBox2.MouseWheel
        ' Both picture boxes share this handler; sender picks which one is zoomed.
        Dim pbx As PictureBox = DirectCast(sender, PictureBox)
        Dim NewW As Integer
        Dim NewH As Integer

        '拡大
        If e.Delta > 0 Then
            ' Zoom-in grows the box 5% per wheel notch until its width reaches six times the
            ' parent's width. The products are rounded when converted to Integer.
            If pbx.Width < pbx.Parent.Width * 6 Then
                NewW = pbx.Width
                NewH = pbx.Height
                pbx.Width = pbx.Width * 1.05   '縦横比を保ち拡大
                pbx.Height = pbx.Height * 1.05 '縦横比を保ち拡大
                ' The box shifts by half of its growth so the zoom stays centred: width 400 → 420
                ' moves Left 10 pixels left.
                pbx.Left = pbx.Left - (pbx.Width - NewW) / 2
                pbx.Top = pbx.Top - (pbx.Height - NewH) / 2
                ' DoEvents lets the resized box repaint before the next wheel event is handled.
                Application.DoEvents()
            End If
        End If

        '縮小
        If e.Delta < 0 Then
            ' Shrinking continues while either side is still more than half of the parent's.
            If pbx.Width > pbx.Parent.Width * 0.5 OrElse pbx.Height > pbx.Parent.Height * 0.5 Then
                NewW = pbx.Width
                NewH = pbx.Height
                pbx.Width = pbx.Width * 0.95   '縦横比を保ち縮小
                pbx.Height = pbx.Height * 0.95 '縦横比を保ち縮小
                Dim LeftX1 As Integer = pbx.Left + (NewW - pbx.Width) / 2
                Dim LeftX2 As Integer = LeftX1 + pbx.Width
                ' After shrinking, a box that fits is centred. Otherwise: if the left edge would
                ' leave a gap it snaps to 0; if the right edge still reaches the parent's edge the
                ' centred shrink position is kept; if not, the right edge is aligned. Example:
                ' parent 500, box 800→760 at Left −100 gives LeftX1 −80 and LeftX2 680, so Left
                ' becomes −80.
                If pbx.Width <= pbx.Parent.Width Then
                    pbx.Left = (pbx.Parent.Width - pbx.Width) / 2
                ElseIf LeftX1 >= 0 Then
                    pbx.Left = 0
                ElseIf LeftX2 >= pbx.Parent.Width Then
                    pbx.Left = LeftX1
                Else
                    pbx.Left = pbx.Parent.Width - pbx.Width
                End If

                Dim TopY1 As Integer = pbx.Top + (NewH - pbx.Height) / 2
                Dim TopY2 As Integer = TopY1 + pbx.Height
                ' Vertical placement follows the same four rules using heights.
                If pbx.Height <= pbx.Parent.Height Then
                    pbx.Top = (pbx.Parent.Height - pbx.Height) / 2
                ElseIf TopY1 >= 0 Then
                    pbx.Top = 0
                ElseIf TopY2 >= pbx.Parent.Height Then
                    pbx.Top = TopY1
                Else
                    pbx.Top = pbx.Parent.Height - pbx.Height
                End If
                Application.DoEvents()
            End If
        End If
        ' The matching reset button is shown after any wheel event, even one that did not resize.
        If pbx Is PictureBox1 Then
            OriginBtn1.Visible = True
        Else
            OriginBtn2.Visible = True
        End If
    End Sub

    'ドラッグ移動(MouseDown)
    Private Sub PictureBox1_2_MouseDown(sender As Object, e As MouseEventArgs) _
        Handles PictureBox1.MouseDown, PictureBox2.MouseDown
        Dim pbx As PictureBox = DirectCast(sender, PictureBox)
        ' StartPoint is cleared first so a click that cannot start a drag leaves MouseMove idle.
        StartPoint = Point.Empty

        ' A drag starts only with the left button and the default cursor, and only when the box is
        ' larger than its parent on at least one side. StartPoint records the grab point in the
        ' box's own coordinates.
        If (e.Button And MouseButtons.Left) = MouseButtons.Left AndAlso Me.Cursor = Cursors.Default Then
            If pbx.Width > pbx.Parent.Width OrElse pbx.Height > pbx.Parent.Height Then
                StartPoint = New Point(e.X, e.Y)
                Me.Cursor = Cursors.Hand  '「握り指」に変更
            End If
        End If
    End Sub

    'ドラッグ移動(MouseMove)
    Private Sub PictureBox1_2_MouseMove(sender As Object, e As MouseEventArgs) _
        Handles PictureBox1.MouseMove, PictureBox2.MouseMove
        Dim pbx As PictureBox = DirectCast(sender, PictureBox)
        If (e.Button And MouseButtons.Left) = MouseButtons.Left AndAlso StartPoint <> Nothing Then
            ' The new top-left is the cursor in parent coordinates minus the grab offset, which
            ' keeps the grabbed pixel under the cursor.
            Dim Pt As Point = pbx.Parent.PointToClient(System.Windows.Forms.Cursor.Position) - CType(StartPoint, Size)

            ' The horizontal clamp applies only when the box is wider than its parent and never
            ' leaves a gap on either side. Example: parent 500, box 800, Pt.X −350 puts the right
            ' edge at 450, so Left becomes −300.
            If pbx.Width > pbx.Parent.Width Then
                If Pt.X > 0 Then
                    pbx.Left = 0
                ElseIf Pt.X + pbx.Width < pbx.Parent.Width Then
                    pbx.Left = pbx.Parent.Width - pbx.Width
                Else
                    pbx.Left = Pt.X
                End If
            End If

            ' Vertical clamping uses the same rules with heights.
            If pbx.Height > pbx.Parent.Height Then
                If Pt.Y >= 0 Then
                    pbx.Top = 0
                ElseIf Pt.Y + pbx.Height <= pbx.Parent.Height Then
                    pbx.Top = pbx.Parent.Height - pbx.Height
                Else
                    pbx.Top = Pt.Y
                End If
            End If
        End If
    End Sub

    'ドラッグ移動MouseUp)
    Private Sub PictureBox1_2_MouseUp(sender As Object, e As MouseEventArgs) _
            Handles PictureBox1.MouseUp, PictureBox2.MouseUp
        ' Restoring the default cursor is what lets MouseDown's cursor check accept the next drag.
        Me.Cursor = Cursors.Default '「握り指」を解除
        StartPoint = Nothing
    End Sub

    ''' <summary>
    ''' "Get" restores state through Visual Basic's GetSetting store and "Save" writes it back; any
    ''' other string does nothing.
    ''' </summary>
    Private Sub frmBrightDark_RegistrySub(ByRef Syori As String)
        Select Case Syori
            Case "Get"
                '前回終了時の状態に復元する
                Dim Win1stat As Integer = CInt(GetSetting("TALNOREL_Diary.NP", "PhotoBriteDark", _
                    "wState", CStr(Me.WindowState)))
                ' Defaults are the current values, so missing keys keep the designer settings.
                ' Bounds are only restored when the saved state is Normal, and the state is
                ' applied again afterwards.
                Me.WindowState = Win1stat
                If Win1stat = FormWindowState.Normal Then
                    Me.Left = CInt(GetSetting("TALNOREL_Diary.NP", "PhotoBriteDark", "meLeft", Me.Left))
                    Me.Top = CInt(GetSetting("TALNOREL_Diary.NP", "PhotoBriteDark", "meTop", Me.Top))
                    Me.Width = CInt(GetSetting("TALNOREL_Diary.NP", "PhotoBriteDark", "meWidth", Me.Width))
                    Me.Height = CInt(GetSetting("TALNOREL_Diary.NP", "PhotoBriteDark", "meHeight", Me.Height))
                End If
                Me.WindowState = Win1stat

                ' HistType receives four strings in CheckBox1–4 order, defaulting to luminance
                ' only; Save below writes the same Boolean text format.
                HistType = Split(GetSetting("TALNOREL_Diary.NP", "PhotoBriteDark", "HistType", _
                    "True,False,False,False"), ",")

            Case "Save"
                ' 現在の状態を保存する
                SaveSetting("TALNOREL_Diary.NP", "PhotoBriteDark", "wState", CStr(Me.WindowState))
                SaveSetting("TALNOREL_Diary.NP", "PhotoBriteDark", "meLeft", CStr(Me.Left))
                SaveSetting("TALNOREL_Diary.NP", "PhotoBriteDark", "meTop", CStr(Me.Top))
                SaveSetting("TALNOREL_Diary.NP", "PhotoBriteDark", "meWidth", CStr(Me.Width))
                SaveSetting("TALNOREL_Diary.NP", "PhotoBriteDark", "meHeight", CStr(Me.Height))

                Dim HistStatus As String = CheckBox1.Checked.ToString & ","
                HistStatus += CheckBox2.Checked.ToString & ","
                HistStatus += CheckBox3.Checked.ToString & ","
                HistStatus += CheckBox4.Checked.ToString
                SaveSetting("TALNOREL_Diary.NP", "PhotoBriteDark", "HistType", HistStatus)

        End Select
    End Sub

    ''' <summary>
    ''' Returning False without calling the base skips the form's dialog-key handling (Tab focus
    ''' moves, arrow navigation, accept/cancel buttons), leaving those keys to ordinary key
    ''' processing.
    ''' </summary>
    <System.Security.Permissions.UIPermission(System.Security.Permissions.SecurityAction.Demand, Window:=System.Security.Permissions.UIPermissionWindow.AllWindows)> _
    Protected Overrides Function ProcessDialogKey(ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Return False
    End Function

End Class
End Namespace
