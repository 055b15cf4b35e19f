' Loads and shows the health-record graph form. Load restores window geometry and colour settings
' from the registry, applies dark mode, sizes the data arrays and initialises controls and the
' grid. Shown then checks that the data folders exist and that the chosen display item has data.
' It reads and lists the records and lays out the graph origin, scroll offset and column
' positions. LoadSw is set only at the end of Shown, so Panel1_Resize recalculates layout only
' after that first pass, and Panel1_Paint draws from the shared state these handlers compute.
Imports LorraRia
Imports System.Drawing.Drawing2D
Imports Microsoft.Win32
Imports System.Windows.Forms
Imports System.IO
Imports System.Security.Cryptography
Imports System.Drawing.Printing

Imports TRZR_PhotoPrnt.NX
Imports LordaDor.NX
Namespace TormeVex.NX


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Controls are declared WithEvents so that Handles clauses in this class, such as Panel1.Paint
    ''' and Panel1.Resize, can bind to them.
    ''' </summary>
    Public WithEvents Panel1 As System.Windows.Forms.Panel
    Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents Panel8 As System.Windows.Forms.Panel
    Public WithEvents Label102 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Public WithEvents Label11 As System.Windows.Forms.Label
    Public WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents Label24 As System.Windows.Forms.Label
    Public WithEvents Label12 As System.Windows.Forms.Label
    Public WithEvents Radio1_5 As System.Windows.Forms.RadioButton
    Public WithEvents Radio1_6 As System.Windows.Forms.RadioButton
    Public WithEvents Radio1_8 As System.Windows.Forms.RadioButton
    Public WithEvents Radio1_7 As System.Windows.Forms.RadioButton
    Public WithEvents Panel6 As System.Windows.Forms.Panel
    Public WithEvents Label28 As System.Windows.Forms.Label
    Public WithEvents Label36 As System.Windows.Forms.Label
    Public WithEvents Label40 As System.Windows.Forms.Label
    Public WithEvents Label44 As System.Windows.Forms.Label
    Public WithEvents Panel7 As System.Windows.Forms.Panel
    Public WithEvents Label50 As System.Windows.Forms.Label
    Public WithEvents Label51 As System.Windows.Forms.Label
    Public WithEvents Label56 As System.Windows.Forms.Label
    Public WithEvents Label59 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label14 As System.Windows.Forms.Label
    Public WithEvents Label13 As System.Windows.Forms.Label
    Public WithEvents Label100 As System.Windows.Forms.Label
    Public WithEvents Label101 As System.Windows.Forms.Label
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tsPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Public WithEvents Radio1_10 As System.Windows.Forms.RadioButton
    Public WithEvents Radio1_9 As System.Windows.Forms.RadioButton
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Private WithEvents ToolStripLabel2 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tsHelp As System.Windows.Forms.ToolStripButton
    Friend WithEvents Column11 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column7 As System.Windows.Forms.DataGridViewTextBoxColumn

    ''' <summary>
    ''' Write-only setter for CmdToday; Load copies CmdToday into kijunYMD, so callers must set it
    ''' before the form loads.
    ''' </summary>
    Public WriteOnly Property cmdTodayPro As DateTime
        Set(ByVal value As DateTime)
            CmdToday = value
        End Set
    End Property

    '******************************************************
    '             メインフォーム Form_Loadイベント
    '******************************************************
    Private Sub FrmMain_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        ' Publishes this instance through fmMain so other code can reach the running form.
        fmMain = Me

        ' Restores the saved window bounds; each call falls back to the current value when no
        ' setting exists, and the returned string is converted implicitly to an integer.
        Left = GetSetting("TALNOREL_Diary.NP", "health", "Left", Left)
        Top = GetSetting("TALNOREL_Diary.NP", "health", "Top", Top)
        Width = GetSetting("TALNOREL_Diary.NP", "health", "Width", Width)
        Height = GetSetting("TALNOREL_Diary.NP", "health", "Height", Height)

        Call RegistrySub1()
        Call RegistrySub3()

        'Colorクラス指定
        Dim l_FormColorComp = New BaseColorComp(MainBgColor, "render")
        '基本色
        BaseColor = l_FormColorComp.BaseColorPro
        BaseMiddleColor = l_FormColorComp.BaseMiddleColorPro
        BaseMiddleColor2 = l_FormColorComp.BaseMiddleColor2Pro
        BaseLightColor = l_FormColorComp.BaseLightColorPro

        l_FormColorComp = Nothing

        ' The default "False" keeps light mode when nothing is stored; the string is converted to
        ' Boolean.
        DarkMode = CType(GetSetting("TALNOREL_Diary.NP", "StartUp", "DarkMode", "False"), Boolean)

        'ダークモード設定
        Dim Mode As New DarkMode
        Mode.ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)
        Mode.DarkMode_DataGridView_Sub(DarkMode, DataGridView1, BaseMiddleColor, BaseMiddleColor2)

        ' These fixed colours are assigned after the dark-mode pass, so they stay the same in both
        ' modes.
        Label12.BackColor = Color.Yellow
        Line3_1.BackColor = Color.White
        Label24.BackColor = Color.LightBlue
        Line3_0.BackColor = Color.Red
        Label10.BackColor = Color.Violet
        Label11.BackColor = Color.Orange
        Shape3.BackColor = Color.Violet
        Shape4.BackColor = Color.Silver
        Label56.BackColor = Color.White
        Label51.BackColor = Color.Silver
        Label40.BackColor = Color.Yellow
        Label36.BackColor = Color.Silver
        Label100.BackColor = Color.Red
        Label13.BackColor = Color.Silver

        HealthFolder = TALNOREL_Path & "HealthFolder"
        healthCryptKey = "YOUR_HEALTH_CRYPT_KEY"

        ' Width 60 at x = 0 makes Label1_0.Right equal 60, which becomes GraphLeft, the graph's
        ' left origin.
        Label1_0.Size = New Point(60, 15)
        Label1_0.Location = New Point(0, 6)

        GraphLeft = Label1_0.Right
        TopPos = 16
        WidthSize = 40
        kijunYMD = CmdToday

        ' 配列の再定義
        ReDim BMI(ColSu - 1)
        ' Data holds 19 slots (0 to 18) per column, and BMI holds one value per column, for ColSu
        ' columns.
        ReDim Data(ColSu - 1, 18)

        Call ControlArrayDefineSub1()
        Call ControlArrayDefineSub2()

        '基本表示項目設定
        ComboBox2.SelectedIndex = GType
        ' The check box is enabled only for graph types 0 and 1.
        CheckBox1.Enabled = IIf(GType <= 1, True, False)

        Call ToolTipSub()
        Call ToolPanelIniSub()

        Call OptionSetSub()

        Call DataGridViewInitSub()
        Call DataGridViewColSetSub()

        '項目名称の更新
        Call CommentSetSub()

    End Sub
    Public Sub FrmMain_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Dim Tgra = New Gradation

        Call Tgra.ControlGradation(Me, e.Graphics, BaseMiddleColor, BaseLightColor, SystemColors.Control, 3)

        Tgra = Nothing

    End Sub
    Public Sub ToolStrip1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles ToolStrip1.Paint
        Dim Tgra = New Gradation

        Call Tgra.ControlGradation(Me.ToolStrip1, e.Graphics, BaseMiddleColor, BaseLightColor, SystemColors.Control, 3)

        Tgra = Nothing

    End Sub

    Private Sub Panel1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint
        Call HealthGraphDispSub(e)
    End Sub
    ''' <summary>
    ''' Validates folders and the display setting before any data is read; a failed check closes the
    ''' form.
    ''' </summary>
    Private Sub FrmMain_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        'ユーザーフォルダ
        If Not System.IO.Directory.Exists(TALNOREL_Path) Then

            MsgBox("徒然Diaryのルートフォルダが存在しません", MsgBoxStyle.Critical, "徒然Diary.NX")
            Close()

        End If

        'ユーザーフォルダ
        If Not System.IO.Directory.Exists(HealthFolder) Then

            MsgBox("健康記録データが存在しません", MsgBoxStyle.Critical, "徒然Diary.NX")
            Close()
            Exit Sub

        Else

            '表示項目の矛盾チェック　2020.3.11
            '保存データより初期表示項目が多いとActivityエラーになる
            If Not (GDataType <> 6 AndAlso GDataType <> 7) OrElse GDataType = 8 Then

                If healthDataName(GDataType - 6) = "" Or healthDataMax(GDataType - 6) = 0 Then

                    MsgBox("健康記録データが存在しません", MsgBoxStyle.Critical, "徒然Diary.NX")
                    MsgBox("表示項目に矛盾があるため初期表示できません。初期表示データを初期設定します。再起動して下さい", MsgBoxStyle.Information, "徒然Diary.NX")
                    ' Resets the display choice to the first option before closing, so the next
                    ' start uses a valid item.
                    Radio1(0).Checked = True
                    Close()
                    Exit Sub

                End If

            End If

        End If

        ' Type 5 needs the height in Text1 to compute BMI, so the user is prompted when it is
        ' empty.
        If GDataType = 5 And Text1.Text = "" Then

            MsgBox("身長を入力して下さい。次回からＢＭＩ値を計算して表示します。", MsgBoxStyle.Information, "徒然Diary.NX")

        End If

        '健康記録データ読み込み
        Call HealthReadSub()

        Call HealthListDispSub()

        ' Scales the graph by the panel's growth since its initial height and splits it into five
        ' bands; for example, a base of 300 and a panel 100 taller gives 400, so each band is 80.
        GraphHeight = GraphIniHeight + (Panel1.Height - PanelIniHeight)
        HeightSize = GraphHeight / 5

        Panel1.AutoScrollPosition = New Point(0, 0)

        LeftPos = GraphLeft
        ' Centres the first column: with GraphLeft 60 and WidthSize 40, XPos = 60 + 20 = 80.
        XPos = CInt(LeftPos + WidthSize / 2)

        Call DatePositionSetSub()

        'メモリとパネル位置設定
        Call MemoriAndPanelPositionSetSub()

        ' Scrolling Button1 into view changes AutoScrollPosition, so LeftPos and XPos are
        ' recomputed afterwards. AutoScrollPosition.X is zero or negative, which moves the origin
        ' left by the scrolled distance.
        Panel1.ScrollControlIntoView(Button1)

        LeftPos = GraphLeft + Panel1.AutoScrollPosition.X
        XPos = CInt(LeftPos + WidthSize / 2)

        ' Enables Panel1_Resize handling now that data and layout exist.
        LoadSw = True

    End Sub
    Private Sub Panel1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Panel1.Resize
        ' Resizes that occur before Shown finishes are ignored, because the data and positions are
        ' not yet set.
        If LoadSw = False Then

        Else

            GraphHeight = GraphIniHeight + (Panel1.Height - PanelIniHeight)
            HeightSize = GraphHeight / 5

            LeftPos = GraphLeft + Panel1.AutoScrollPosition.X
            XPos = CInt(LeftPos + WidthSize / 2)

            Call DatePositionSetSub()

            'メモリとパネル位置設定
            Call MemoriAndPanelPositionSetSub()

            ' Invalidating the panel forces Panel1_Paint to redraw the graph with the new sizes.
            Panel1.Invalidate()

        End If

    End Sub
End Class
End Namespace
