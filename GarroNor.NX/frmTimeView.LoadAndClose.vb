' Handles the schedule window's lifecycle. Load reads colours, dark mode, data paths and window
' geometry from the registry, prepares the data files and grids, and keeps the grid and panels
' hidden. Shown fills the display, reveals those controls and sets LoadSw. LoadSw gates the
' gradient painting and resize handling, so Paint and Resize do nothing until the first display
' pass is done. FormClosing commits any open direct input, saves the splitter and geometry
' settings, and releases the input boxes, the small-calendar menus and the file watcher.
Imports LorraRia
Namespace GarroNor.NX

Partial Public Class frmTimeView
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Load disables this timer and sets a 5000 ms interval, and nothing in these handlers starts
    ''' it.
    ''' </summary>
    Public WithEvents Timer1 As System.Windows.Forms.Timer
    Public WithEvents TextBox1 As System.Windows.Forms.TextBox
    Public WithEvents TextBox3 As System.Windows.Forms.TextBox

#Region "フォームロード制御"
    Private Sub frmTimeView_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        ' Stores this instance in fmTimeView before any of the initialisation subs below run, so
        ' code reaching the form through that variable sees this form.
        fmTimeView = Me

        'フォームを透過色で印刷 -----------------------------------------------------
        MainBgColor = ColorTranslator.FromWin32(GetSetting("TALNOREL_Diary.NP", "design", "MainBgColor", "&H888888")) 'メイン背景色
        '   ベース色の作成
        Dim obj As New BaseColorComp(MainBgColor, "render")
        ' The four derived colours come from one BaseColorComp built on MainBgColor, and later
        ' feed dark mode, the context menu, the table layout and the gradient painting.
        BaseColor = obj.BaseColorPro
        BaseMiddleColor = obj.BaseMiddleColorPro
        BaseMiddleColor2 = obj.BaseMiddleColor2Pro
        BaseLightColor = obj.BaseLightColorPro
        'デザイン   ------------------------------------------------------------------
        DarkMode = GetSetting("TALNOREL_Diary.NP", "StartUp", "DarkMode", "False")
        Dim obj2 As New DarkMode
        obj2.ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)

        'デザイン   ------------------------------------------------------------------
        'パネル背景の時間軸モチーフ：通常時と透過時
        Panel2.BackgroundImage = If(DarkMode, PictureBox2.Image, PictureBox1.Image)
        ' Panel3 reuses whichever image Panel2 got, so both panels always show the same motif.
        Panel3.BackgroundImage = Panel2.BackgroundImage
        Label4.ForeColor = Color.Black
        Label5.ForeColor = Color.Black

        'コンテキストメニューの色
        ContextMenuStrip1.BackColor = If(DarkMode, BaseLightColor, Color.White)
        ContextMenuStrip1.ForeColor = If(DarkMode, Color.White, Color.Black)
        ' The csClass7 drop-down copies the context menu's colours, so it follows the dark-mode
        ' choice made just above.
        With csClass7.DropDown
            .BackColor = ContextMenuStrip1.BackColor
            .ForeColor = ContextMenuStrip1.ForeColor
        End With
        TableLayoutPanel1.BackColor = BaseMiddleColor

        RegistryGetSub()       'レジストリーから使用フォントを取得

        ' With the default empty path, Path.Combine returns just "MyScheduleFolder", so the folder
        ' resolves against the current directory.
        TALNOREL_Path = GetSetting("TALNOREL_Diary.NP", "Startup", "PATH", "")
        MySchedulePath = IO.Path.Combine(TALNOREL_Path, "MyScheduleFolder")
        holidayXmlFile = MySchedulePath & "\HolidayXmlFile.xml"
        ' Plain concatenation is used here, so the file name follows TALNOREL_Path directly and no
        ' separator is added.
        kinenbiXmlFile = TALNOREL_Path & "kinenbiXmlFile.xml"
        hoseiXmlFile = TALNOREL_Path & "hoseiXmlFile.xml"
        ' The folder is created on first run, and an existing one instead goes through
        ' DirReadonlyAttrResetSub.
        If Not IO.Directory.Exists(MySchedulePath) Then
            IO.Directory.CreateDirectory(MySchedulePath)
        Else
            DirReadonlyAttrResetSub(MySchedulePath)
        End If

        '   Form状態の取得 -------------------------------------------------------------
        Me.WindowState = GetSetting("TALNOREL_Diary.NP", "MySchedule", "WindowState", "0")
        Me.Top = GetSetting("TALNOREL_Diary.NP", "MySchedule", "WinTop", "100")
        Me.Left = GetSetting("TALNOREL_Diary.NP", "MySchedule", "WinLeft", "100")
        Me.Width = GetSetting("TALNOREL_Diary.NP", "MySchedule", "WinWidth", Me.Width.ToString)
        Me.Height = GetSetting("TALNOREL_Diary.NP", "MySchedule", "WinHeight", Me.Height.ToString)
        '   データグリッドビューの非表示設定
        DataGridView1.Visible = False
        Panel2.Visible = False
        Panel3.Visible = False
        Panel4.Visible = False

        tsLabel1.Text = ""

        '   ツールチップの設定 -----------------------------------------------------------
        ToolTip2.IsBalloon = True   ' 吹き出しｽﾀｲﾙにする
        ToolTip2.AutoPopDelay = 5000  ' 表示時間:5秒
        ToolTip2.ShowAlways = True
        ToolTip2.ToolTipIcon = ToolTipIcon.Info
        ToolTip2.Active = ToolTipFlag1 'ツールチップの表示可否

        '   時刻指定カラーパレットの設定 -------------------------------------
        ToolTip3.IsBalloon = True
        ToolTip3.AutoPopDelay = 0
        ToolTip3.ShowAlways = True
        ToolTip3.Active = ToolTipFlag2
        '   上記設定の見本ラベルの表示設定 -----------------------------------
        ToolTip3Visible = False

        '   タイマーのインターバル -------------------------------------------------------
        Timer1.Enabled = False
        Timer1.Interval = 5000

        'DataGridView1 カーソルを初期化する
        Cntrl = Nothing

        '   ２つのDGVの初期化 --------------------------------------------------------
        tFirstDate = Today.Date  'ｾｯｼｮﾝ中の起動時の日付を「変更」される前に保存する。
        ' Togetu holds today's month as a "yyyy/MM" string, alongside tFirstDate captured just
        ' above.
        Module1.Togetu = Today.ToString("yyyy/MM")

        ' Dates and the holiday, anniversary and correction files are initialised before any grid
        ' is built.
        Call Date7InitSub()
        Call KinenbiFileInitializeSub()
        Call hoseiDocInitializeSub()
        Call holidayFileInitializeSub()

        '直接入力用のテキストボックス初期化
        Mdセルへの直接入力.InputAreaReadySub(TextBox1)
        Mdセルへの直接入力.InputAreaReadySub(TextBox3)

        'ドラッグアンドドロップ用の初期化
        MdDragAndDrop操作.dragBox = Rectangle.Empty
        MdDragAndDrop操作.dragExpandFlag = 0

        ' Starts at -9, which no grid row index can equal.
        MdDragAndDrop操作.TimeDragOverRowIdx = -9

        ' The start time is multiplied by four, so a value of 8 gives row index 32.
        FirstRowIdx = timeviewIniTime * 4

        Call DataGridViewInitSub1()
        Call DataGridViewInitSub2()

        Call WidthBtnInitSub1()
        Call WidthBtnInitSub2()

        Call MiteiDGViewCreateSub()       '未定の列、DGVを作成する。
        Call TodayColExpandSub()          '当日の日付列を拡大する

        ' Widths are computed here and again in Shown, after the grid is visible and has had a
        ' layout pass.
        Call BtnAndMiteiColWidthSub()     ' step7

        '分割SplitContainer2距離の復元
        SplitContainer2.SplitterDistance = CInt(GetSetting("TALNOREL_Diary.NP", "MySchedule", "SplitterDistance", SplitContainer2.SplitterDistance))

        'GarroNor.NXの場合 小カレンダー用に実行
        MdSmallCalendar.YobiSetSub()                    'MdSmallCalendar
        ' The two small calendars are set up by the same routine, with indexes 1 and 2 telling
        ' them apart.
        MdSmallCalendar.SmallCalendarInitSub(1, DataGridView4)
        MdSmallCalendar.SmallCalendarInitSub(2, DataGridView5)
        MdSmallCalendar.SmallContextMenuCreateSub(DataGridView4)
        MdSmallCalendar.SmallContextMenuCreateSub(DataGridView5)

    End Sub

    Private Sub frmTimeView_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown

        Call Disp7Sub1(0)

        Call BtnPosSetSub()      'step誰かの左上に、ボタンの配置

        DataGridView1.Visible = True
        Panel2.Visible = True
        Panel3.Visible = True
        Panel4.Visible = True
        DataGridView1.PerformLayout()     ' Mono sizes the Fill columns on a layout pass
        Call BtnAndMiteiColWidthSub()

        ' Setting LoadSw only now keeps the Paint and Resize handlers idle during loading and the
        ' first display.
        LoadSw = True       'Form再描画セレクタ

        Me.Invalidate()     '再描画

        ToolTip2.Show(" ", Me, 0, 0, 10)

        ' The watcher reference is cleared before FileSystemWatchStartSub2 runs.
        FileSystemWatcher2 = Nothing
        FileSystemWatchStartSub2()

    End Sub

    Private Sub ToolStrip1_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles ToolStrip1.Paint
        If LoadSw Then
            Dim obj As New Gradation
            obj.ControlGradation(ToolStrip1, e.Graphics, BaseMiddleColor, BaseLightColor, SystemColors.Control, 3)
        End If
    End Sub

    Private Sub frmTimeView_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        If LoadSw Then
            Dim obj As New Gradation
            obj.ControlGradation(sender, e.Graphics, BaseMiddleColor2, BaseLightColor, SystemColors.Control, 3)
        End If
    End Sub


#End Region

    Private Sub frmTimeView_Resize(sender As Object, e As EventArgs) Handles Me.Resize

        If LoadSw Then

            ' An open direct-input box is committed through doTimeViewEnterSub before column
            ' widths and button positions are recomputed.
            If TextBox1.Visible Then doTimeViewEnterSub("enter")

            Call BtnAndMiteiColWidthSub()

            Call BtnPosSetSub()      'step誰かの左上に、ボタンの配置

        End If

    End Sub

#Region "フォームクローズ制御"
    Private Sub frmTimeView_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' Pending direct input is committed first, while TextBox1 still exists, because it is
        ' disposed further down.
        If TextBox1.Visible Then doTimeViewEnterSub("enter")

        '分割SplitContainer2距離の記録
        SaveSetting("TALNOREL_Diary.NP", "MySchedule", "SplitterDistance", CStr(SplitContainer2.SplitterDistance))

        '古くなったデータの削除
        If deleteFlag Then oldDataDeleteSub()

        ' The state is stored as its integer value, so a maximised window is saved as 2.
        SaveSetting("TALNOREL_Diary.NP", "MySchedule", "WindowState", CStr(CInt(Me.WindowState)))
        '最大化・最小化されていない場合の保存
        If CInt(Me.WindowState) = 0 Then
            SaveSetting("TALNOREL_Diary.NP", "MySchedule", "WinTop", Me.Top.ToString)
            SaveSetting("TALNOREL_Diary.NP", "MySchedule", "WinLeft", Me.Left.ToString)
            SaveSetting("TALNOREL_Diary.NP", "MySchedule", "WinWidth", Me.Width.ToString)
            SaveSetting("TALNOREL_Diary.NP", "MySchedule", "WinHeight", Me.Height.ToString)
        End If

        '開かれるテキストボックスの解放
        TextBox1.Dispose()
        TextBox3.Dispose()

        'SmallCalendar関連(MdSmallCalendar)
        MdSmallCalendar.SmallClassContextMenuDisposeSub()

        'ファイルシステムウォッチャー破棄
        FileSystemWatchStopSub2()

    End Sub

    Private Sub frmTimeView_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        'ESCキーの入力で、フォームを閉じる
        If e.KeyCode = Keys.Escape AndAlso Not TextBox1.Visible Then
            Me.Close()
        End If

    End Sub

#End Region

End Class
End Namespace
