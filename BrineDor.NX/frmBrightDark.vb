' Lets the user adjust a photo passed in by the caller with six effects (tone, contrast,
' brightness, colour balance, grey and sepia), each chosen from ToolStrip1 and tuned with
' trackbars on its own panel. Three image fields carry the state: OrgImage is the caller's photo,
' CurImage the last result confirmed with OK, and WkImage the preview that the trackbar handlers
' rebuild from CurImage through the Shared colour-matrix functions at the end of the file. OK
' commits the preview and records it for undo, and Cancel falls back to CurImage. While a panel is
' open, the effect items and the Save, Original, Undo and Redo items are disabled, and their
' states are kept so they can be restored. The constructor shows the form modally, so the caller
' reads updateLink and imageLink only after New returns.
Imports LorraRia
Imports TRZR_Help.NX
Imports System.ComponentModel
Namespace BrineDor.NX

Partial Public Class frmBrightDark
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label9 As Label
    Friend WithEvents ToolStripSeparator11 As ToolStripSeparator

    ''' <summary>
    ''' OrgImage is only assigned in the constructor. CurImage moves forward on each OK and back on
    ''' Original. WkImage is rebuilt on every trackbar move, and OK and Cancel make it equal
    ''' CurImage again.
    ''' </summary>
    Private CurImage As Image                   'この編集でOKになった更新中の写真データ
    Private WkImage As Image                    'この編集内での更新中の写真データ
    Private OrgImage As Image                   'この編集に入る前までの写真データ

    ''' <summary>
    ''' Load and DoOriginalSub reset these buffers to a single entry: index 0 holds OrgImage in both
    ''' image arrays and type 0, with both counters at 0.
    ''' </summary>
    Private UndoImage1(), UndoImage2() As Image         'Undo/Redoバッファ
    Private UndoTBtype() As Short                       'Undo/Redoの項目用バッファ
    Private UndoCtr, UndoMax As Integer                 'Undo/Redoの一連の操作中の現在値と最大値
    Private DoSaveSw As Boolean                         '保存を行ったかどうかのＳＷ

    Private LoadSw As Boolean = False       'Form1_Loadが終わったか

    Private CurPanel As Integer             'カレントＰａｎｅｌ
    Private PrevPanel As Integer            '直近の前のＰａｎｅｌ 
    Private CheckBox1Save As Boolean        'ヒストグラム表示のチェックボックス
    Private CheckBox2Save As Boolean
    Private CheckBox3Save As Boolean
    Private CheckBox4Save As Boolean

    Private TsSaveSave As Boolean           '取消し時の戻し用
    Private TsOriginalSave As Boolean
    Private TsUndoSave As Boolean
    Private TsRedoSave As Boolean

    ''' <summary>
    ''' Each array has 256 entries, indexes 0 to 255, one for each 8-bit level.
    ''' </summary>
    Private RRdata(255), GGdata(255), BBdata(255) As Long
    Private GRdata(255) As Long
    Private MAX As Long                     'ヒストグラムの最大度数
    Private HistType() As String            'ヒストグラム表示の種類（CheckBox1～4）
    Private StartPoint As Point             'ドラッグ移動の開始点

    Public ReadOnly Property updateLink As Boolean         '変更が行われた時
        Get
            ' This is True only after the Save item is clicked. Closing by Exit or Esc leaves it
            ' False.
            updateLink = DoSaveSw
        End Get
    End Property

    Public ReadOnly Property imageLink As Image
        Get
            ' The Exif step runs on every read of the property, taking OrgImage as the first
            ' argument and WkImage as the second. When no panel is open, WkImage is the same image
            ' as CurImage.
            Dim ExifInfo1 As New ExifInfo                       'ＥＸＩＦ情報の復元
            ExifInfo1.SetAllExifInfo(OrgImage, WkImage)         '自クラス外へ渡す時に
            imageLink = WkImage
        End Get
    End Property


    ''' <summary>
    ''' ShowDialog at the end of the constructor blocks until the form closes. The fields are filled
    ''' before it is called, so Load and Shown already see the caller's image.
    ''' </summary>
    Public Sub New(imageLink As Image)              'イベント起動用

        InitializeComponent()       '画面項目の初期化

        OrgImage = imageLink        '呼び元からのデータをメンバーにコピー
        WkImage = imageLink         '同上
        CurImage = imageLink        '同上
        CommonRegistryGetSub()      'イメージの取得
        CommonInitializeSub(Me)     'このフォームの初期化
        ShowDialog()                'ＯＫ？ＣＡＮがこのフォームで押されるまで待つ

    End Sub

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim IniString As String = "Get"

        ' GetSetting returns the stored text, or "False" when nothing is stored under that key.
        DarkMode = GetSetting("TALNOREL_Diary.NP", "StartUp", "DarkMode", "False")
        Dim ControlDarkMode As New LorraRia.DarkMode
        ControlDarkMode.ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)
        Me.BackColor = IIf(DarkMode, BaseMiddleColor, SystemColors.Control)

        TrackBar1.BackColor = Me.BackColor
        TrackBar2.BackColor = Me.BackColor
        TrackBar3.BackColor = Me.BackColor
        TrackBar4.BackColor = Me.BackColor
        TrackBar5.BackColor = Me.BackColor
        TrackBar6.BackColor = Me.BackColor
        TrackBar7.BackColor = Me.BackColor
        TrackBar8.BackColor = Me.BackColor

        CheckBox2.ForeColor = Color.Red
        CheckBox3.ForeColor = IIf(DarkMode, Color.LightGreen, Color.Green)
        CheckBox4.ForeColor = IIf(DarkMode, Color.LightBlue, Color.Blue)
        ' Label9 keeps the system control colour in both light and dark mode.
        Label9.BackColor = SystemColors.Control

        Label14.ForeColor = IIf(DarkMode, Color.Pink, Color.Red)
        Label15.ForeColor = IIf(DarkMode, Color.LightGreen, Color.Green)
        Label12.ForeColor = IIf(DarkMode, Color.LightBlue, Color.Blue)

        'ここから独自

        DoSaveSw = False

        ' The "Get" call has to run before the lines near the end of this method that set the four
        ' checkboxes from HistType.
        frmBrightDark_RegistrySub(IniString)

        Panel11.Parent = BasePanel
        Panel12.Parent = BasePanel
        Panel13.Parent = BasePanel
        Panel14.Parent = BasePanel
        Panel15.Parent = BasePanel
        Panel16.Parent = BasePanel

        Panel11.Location = New System.Drawing.Point(0, 0)
        Panel12.Location = New System.Drawing.Point(0, 0)
        Panel13.Location = New System.Drawing.Point(0, 0)
        Panel14.Location = New System.Drawing.Point(0, 0)
        Panel15.Location = New System.Drawing.Point(0, 0)
        Panel16.Location = New System.Drawing.Point(0, 0)

        Panel11.Visible = False
        Panel12.Visible = False
        Panel13.Visible = False
        Panel14.Visible = False
        Panel15.Visible = False
        Panel16.Visible = False

        CurPanel = 0
        PrevPanel = 0

        TsSave.Enabled = False
        TsOriginal.Enabled = False

        PictureBox1.Image = Nothing
        PictureBox2.Image = Nothing
        PictureBox1.SizeMode = PictureBoxSizeMode.Zoom
        PictureBox2.SizeMode = PictureBoxSizeMode.Zoom

        ' The two picture halves share Panel3's width minus the splitter and a margin. For
        ' example, with a width of 1000 and a splitter of 4, the result is (1000 - 4 - 8) / 2 =
        ' 494.
        Panel1.Width = (Panel3.Width - Splitter1.Width - 8) / 2

        TsSplitter.Enabled = False

        SsLabel1.Text = ""
        SsLabel2.Text = "[Esc]ｳｲﾝﾄﾞｳを閉じる"
        SsLabel3.Text = ""
        Label11.Text = ""
        StatusStrip1.BackColor = BaseMiddleColor2

        OriginBtn1.Visible = False
        OriginBtn2.Visible = False

        'ここまでを処理した後に、レジストリの中身を見る
        CheckBox1.Checked = HistType(0)
        ' HistType holds strings, so each value is converted to Boolean when assigned. "True" and
        ' "False" convert, while other non-numeric text throws. The CheckedChanged handlers are
        ' not attached yet, so this step does not redraw anything.
        CheckBox2.Checked = HistType(1)
        CheckBox3.Checked = HistType(2)
        CheckBox4.Checked = HistType(3)

        tsUndo.AutoToolTip = False              'twzUtil構成部品のエラーを回避
        tsRedo.AutoToolTip = False
        TrackBarInitSub()                       '各トラックバーのプロパティ初期化
        UndoCtr = 0                             'Undoバッファのセットアップ
        UndoMax = 0
        ' ReDim without Preserve discards any earlier entries, so this always starts with a
        ' one-element history.
        ReDim UndoImage1(0)
        ReDim UndoImage2(0)
        ReDim UndoTBtype(0)
        UndoImage1(0) = OrgImage
        UndoImage2(0) = OrgImage
        UndoTBtype(0) = 0
        tsUndo.Enabled = False
        tsRedo.Enabled = False


    End Sub

    ''' <summary>
    ''' Nothing is redrawn until Shown has put the first image into PictureBox1. After that, both
    ''' boxes are refitted to their panels and the histogram is drawn from the preview.
    ''' </summary>
    Private Sub frmBrightDark_Resize(sender As Object, e As EventArgs) Handles Me.Resize

        If PictureBox1.Image IsNot Nothing Then
            PanelPicBoxSetAndDrawSub(OrgImage, Panel4, PictureBox1)
            PanelPicBoxSetAndDrawSub(WkImage, Panel5, PictureBox2)
            Me.Refresh()
            HistCountAndDrawSub(WkImage)
        End If

    End Sub

    Private Sub Panel3_Resize(sender As Object, e As EventArgs) Handles Panel3.Resize
        ' This is the same split as in Load, but with a 12-pixel margin.
        Panel1.Width = (Panel3.Width - Splitter1.Width - 12) / 2
    End Sub

    Private Sub frmBrightDark_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        ' The handlers are attached here instead of in the designer. Setting Checked, Minimum,
        ' Maximum or Value during Load therefore raises no event that would start image work
        ' before the pictures are on screen.
        AddHandler CheckBox1.CheckedChanged, AddressOf CheckBox1_CheckedChanged
        AddHandler CheckBox2.CheckedChanged, AddressOf CheckBox2_4_CheckedChanged
        AddHandler CheckBox3.CheckedChanged, AddressOf CheckBox2_4_CheckedChanged
        AddHandler CheckBox4.CheckedChanged, AddressOf CheckBox2_4_CheckedChanged

        AddHandler TrackBar1.Scroll, AddressOf TrackBar1_Scroll
        AddHandler TrackBar1.ValueChanged, AddressOf TrackBar1_ValueChanged

        AddHandler TrackBar2.Scroll, AddressOf TrackBar2_Scroll
        AddHandler TrackBar2.ValueChanged, AddressOf TrackBar2_ValueChanged

        AddHandler TrackBar3.Scroll, AddressOf TrackBar3_Scroll
        AddHandler TrackBar3.ValueChanged, AddressOf TrackBar3_ValueChanged

        AddHandler TrackBar4.Scroll, AddressOf TrackBar4_5_6_Scroll
        AddHandler TrackBar4.ValueChanged, AddressOf TrackBar4_5_6_ValueChanged

        AddHandler TrackBar5.Scroll, AddressOf TrackBar4_5_6_Scroll
        AddHandler TrackBar5.ValueChanged, AddressOf TrackBar4_5_6_ValueChanged

        AddHandler TrackBar6.Scroll, AddressOf TrackBar4_5_6_Scroll
        AddHandler TrackBar6.ValueChanged, AddressOf TrackBar4_5_6_ValueChanged

        AddHandler TrackBar7.Scroll, AddressOf TrackBar7_Scroll
        AddHandler TrackBar7.ValueChanged, AddressOf TrackBar7_ValueChanged

        AddHandler TrackBar8.Scroll, AddressOf TrackBar8_Scroll
        AddHandler TrackBar8.ValueChanged, AddressOf TrackBar8_ValueChanged

        PanelPicBoxSetAndDrawSub(OrgImage, Panel4, PictureBox1)
        PanelPicBoxSetAndDrawSub(WkImage, Panel5, PictureBox2)
        Me.Refresh()
        ' The first histogram is drawn from OrgImage, which at this point is the same image as
        ' WkImage.
        HistCountAndDrawSub(OrgImage)

        ' From here on, a trackbar ValueChanged, including one caused by code setting Value,
        ' rebuilds the preview.
        LoadSw = True

        ' The hint appears at x = Panel1.Width and y = 100 on the form for 3000 ms.
        ToolTip2.Show("画像の調整には左右方向の矢印キーによる操作が便利です",
                                                                  Me, Panel1.Width, 100, 3000)
    End Sub

    Private Sub FrmBrightDark_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
        Dim IniString As String = "Save"
        ' The histogram settings are saved before the confirmation, so they are stored even when
        ' the close is then cancelled.
        frmBrightDark_RegistrySub(IniString)
        ' While a panel is open, MenuStatusSub2(False) has disabled TsSave and kept its former
        ' state in TsSaveSave. Both cases are checked for that reason. For example, after one OK
        ' and then opening Contrast, TsSave is off but TsSaveSave is True, so the question is
        ' still asked.
        If Not DoSaveSw AndAlso (TsSave.Enabled = True OrElse (CurPanel <> 0 AndAlso TsSaveSave)) Then
            If MsgBox("写真が調整されている可能性があります。保存せずに終了しても良いですか？", vbYesNo, "徒然Diary.NX") = vbNo Then
                e.Cancel = True
                Exit Sub
            End If
        End If


        ' Exit For stops the enumeration right after Close, so the loop does not go on over the
        ' OpenForms collection that Close has just changed. Only the first form named frmHelp is
        ' closed.
        For Each F As Form In Application.OpenForms
            If F.Name = "frmHelp" Then
                F.Close()
                Exit For
            End If
        Next

    End Sub

    Private Sub PanelPicBoxSetAndDrawSub(Img As Image, ByRef pnl As Panel, ByRef PicBox As PictureBox)
        Dim PS As New PhotoSizeFit
        PS.PhotoSizeFit(Img, PicBox, pnl.Width, pnl.Height)

        ' After the fit, the box is centred with integer division. For example, a 600x400 panel
        ' with a 500x300 box gives Left 50 and Top 50.
        PicBox.Left = (pnl.Width - PicBox.Width) \ 2
        PicBox.Top = (pnl.Height - PicBox.Height) \ 2
        PicBox.Image = Img

    End Sub

    Private Sub Splitter1_SplitterMoved(sender As Object, e As SplitterEventArgs) Handles Splitter1.SplitterMoved

        If PictureBox1.Image IsNot Nothing Then
            ' Only the positions are recomputed here; the boxes keep their sizes. TsSplitter is
            ' enabled so the user can return to equal halves.
            PicBoxSizeSetSub()
            TsSplitter.Enabled = True
        End If

    End Sub
    Private Sub PicBoxSizeSetSub()

        PictureBox1.Left = (Panel4.Width - PictureBox1.Width) \ 2
        PictureBox1.Top = (Panel4.Height - PictureBox1.Height) \ 2
        PictureBox2.Left = (Panel5.Width - PictureBox2.Width) \ 2
        PictureBox2.Top = (Panel5.Height - PictureBox2.Height) \ 2

    End Sub

    Private Sub ToolStrip1_MouseEnter(sender As Object, e As EventArgs) Handles ToolStrip1.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub
    Private Sub ToolStrip1_MouseLeave(sender As Object, e As EventArgs) Handles ToolStrip1.MouseLeave
        Me.Cursor = Cursors.Default
    End Sub


    Private Sub ToolStrip1_ItemClicked _
            (sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked

        ' Cases match the item's Name text, so renaming a toolbar item in the designer leaves its
        ' click without any action.
        Select Case e.ClickedItem.Name

            Case Is = "tsExit"  '終了
                Me.Close()
            Case Is = "TsSave"  '保存して終了
                ' The flag is set before Close, so the Closing handler skips the confirmation and
                ' updateLink reports True.
                DoSaveSw = True
                Me.Close()

            Case Is = "TsOriginal"   '原語に戻す 
                DoOriginalSub()
            Case Is = "TsSplitter"  '分割点への復帰
                ' This uses integer division, unlike the "/" in Load and Panel3_Resize, which
                ' converts a Double result when assigned.
                Panel1.Width = (Panel3.Width - Splitter1.Width - 12) \ 2
                PicBoxSizeSetSub()
                TsSplitter.Enabled = False
            Case Is = "tsUndo"
                DoUndoRedoSub(-1)
            Case Is = "tsRedo"
                DoUndoRedoSub(1)


            Case Is = "TsGamma"     '色調調整
                ' Every effect case follows one order. It remembers the old panel, sets CurPanel,
                ' shows the panel, resets the bar, sets the status texts, calls ReadySub, and only
                ' then disables OK. Resetting Value raises ValueChanged when the value differs,
                ' and that can preview and enable OK. Disabling OK last keeps this reset from
                ' leaving OK enabled.
                PrevPanel = CurPanel
                CurPanel = 1
                Panel11.Visible = True

                TrackBar1.Value = TrackBar1.Minimum
                Label1.Text = TrackBar1.Minimum

                SsLabel1.Text = "[←]戻る [→]効果を強く"
                SsLabel2.Text = "[Enter]確定 [Esc]ｷｬﾝｾﾙ"
                SsLabel3.Text = ""
                ReadySub()
                OKBtn1.Enabled = False
                CanBtn1.Enabled = True

            Case Is = "TsContrast"  'コントラスト
                PrevPanel = CurPanel
                CurPanel = 2
                Panel12.Visible = True

                TrackBar2.Value = TrackBar2.Minimum
                Label2.Text = TrackBar2.Minimum

                SsLabel1.Text = "[←]戻る [→]効果を強く"
                SsLabel2.Text = "[Enter]確定 [Esc]ｷｬﾝｾﾙ"
                SsLabel3.Text = ""
                ReadySub()
                OkBtn2.Enabled = False
                CanBtn2.Enabled = True

            Case Is = "TsBriteDark"     '明度
                PrevPanel = CurPanel
                CurPanel = 3
                Panel13.Visible = True

                ' Brightness runs from -100 to 100, so 0 is the reset point rather than Minimum.
                TrackBar3.Value = 0
                Label3.Text = 0

                SsLabel1.Text = "[←]暗く [→]明るく"
                SsLabel2.Text = "[Enter]確定 [Esc]ｷｬﾝｾﾙ"
                SsLabel3.Text = ""
                ReadySub()
                OkBtn3.Enabled = False
                CanBtn3.Enabled = True

            Case Is = "TsColor"     'カラーバランス
                PrevPanel = CurPanel
                CurPanel = 4
                Panel14.Visible = True

                ' Each of the three bars is reset on its own, so up to three ValueChanged events
                ' can follow in turn.
                TrackBar4.Value = TrackBar4.Minimum
                TrackBar5.Value = TrackBar5.Minimum
                TrackBar6.Value = TrackBar6.Minimum
                Label4.Text = TrackBar4.Minimum
                Label5.Text = TrackBar5.Minimum
                Label6.Text = TrackBar6.Minimum

                SsLabel1.Text = "赤:[←]戻る[→]効果を強く、" &
                                "緑:[Ctrl]+[←][→]、青:[Alt]+[←][→]"
                SsLabel2.Text = "[Enter]確定 [Esc]ｷｬﾝｾﾙ"
                SsLabel3.Text = ""
                ReadySub()
                OkBtn4.Enabled = False
                CanBtn4.Enabled = True

            Case Is = "TsGray"      'モノクロ
                PrevPanel = CurPanel
                CurPanel = 5
                Panel15.Visible = True

                TrackBar7.Value = TrackBar7.Minimum
                Label7.Text = TrackBar7.Minimum

                SsLabel1.Text = "[←]戻る [→]効果を強く"
                SsLabel2.Text = "[Enter]確定 [Esc]ｷｬﾝｾﾙ"
                SsLabel3.Text = ""
                ReadySub()
                OkBtn5.Enabled = False
                CanBtn5.Enabled = True

            Case Is = "TsSepia"     'セピア変換
                PrevPanel = CurPanel
                CurPanel = 6
                Panel16.Visible = True

                TrackBar8.Value = TrackBar8.Minimum
                Label8.Text = TrackBar8.Minimum

                SsLabel1.Text = "[←]戻る [→]効果を強く"
                SsLabel2.Text = "[Enter]確定 [Esc]ｷｬﾝｾﾙ"
                SsLabel3.Text = ""
                ReadySub()
                OkBtn6.Enabled = False
                CanBtn6.Enabled = True

            Case Is = "TsHelp"

                ' The help window is shown modeless with this form as owner. The Closing handler
                ' finds it by its Name and closes it.
                Dim FormHelp As New frmHelp()
                FormHelp.cmdLinkAddress = "Photo.htm#0033"
                FormHelp.Show(Me)

        End Select
    End Sub

    Private Sub ReadySub()

        ' Panel 5 is the grey panel. The four checkbox states are saved and CheckBox1 is forced
        ' on. When the next panel is opened while PrevPanel is 5, the saved states are put back.
        If CurPanel = 5 Then
            CheckBox1Save = CheckBox1.Checked
            CheckBox2Save = CheckBox2.Checked
            CheckBox3Save = CheckBox3.Checked
            CheckBox4Save = CheckBox4.Checked
            CheckBox1.Checked = True
        Else
            If PrevPanel = 5 Then
                CheckBox1.Checked = CheckBox1Save
                CheckBox2.Checked = CheckBox2Save
                CheckBox3.Checked = CheckBox3Save
                CheckBox4.Checked = CheckBox4Save
            End If
        End If

        ' Both menu groups are switched off for as long as a panel is open. OK or Cancel switches
        ' them on again.
        MenuStatusSub1(False)
        MenuStatusSub2(False)
    End Sub

    Private Sub MenuStatusSub1(TrueFalse As Boolean)
        TsGamma.Enabled = TrueFalse
        TsContrast.Enabled = TrueFalse
        TsBriteDark.Enabled = TrueFalse
        TsColor.Enabled = TrueFalse
        TsGray.Enabled = TrueFalse
        TsSepia.Enabled = TrueFalse
    End Sub

    Private Sub MenuStatusSub2(TrueFalse As Boolean)
        ' False takes a snapshot of the four items and then disables them, and True restores that
        ' snapshot. Calls must alternate: two False calls in a row would overwrite the snapshot
        ' with all False.
        Select Case TrueFalse

            Case False
                TsSaveSave = TsSave.Enabled
                TsOriginalSave = TsOriginal.Enabled
                TsUndoSave = tsUndo.Enabled
                TsRedoSave = tsRedo.Enabled

                TsSave.Enabled = False
                TsOriginal.Enabled = False
                tsUndo.Enabled = False
                tsRedo.Enabled = False
            Case True
                TsSave.Enabled = TsSaveSave
                TsOriginal.Enabled = TsOriginalSave
                tsUndo.Enabled = TsUndoSave
                tsRedo.Enabled = TsRedoSave
        End Select
    End Sub

    Private Sub DoOriginalSub()
        ' All three image fields point back to the caller's photo, and the undo history restarts
        ' from it. TsSave is disabled, so closing afterwards asks nothing unless a new adjustment
        ' is confirmed.
        WkImage = OrgImage
        CurImage = OrgImage
        PictureBox2.Image = OrgImage

        Panel11.Visible = False
        Panel12.Visible = False
        Panel13.Visible = False
        Panel14.Visible = False
        Panel15.Visible = False
        Panel16.Visible = False

        TsSave.Enabled = False
        TsOriginal.Enabled = False
        tsUndo.Enabled = False
        tsRedo.Enabled = False

        SsLabel1.Text = ""
        SsLabel2.Text = "[Esc]ｳｲﾝﾄﾞｳを閉じる"
        SsLabel3.Text = ""
        Label11.Text = ""

        UndoCtr = 0
        UndoMax = 0
        ReDim UndoImage1(0)
        ReDim UndoImage2(0)
        ReDim UndoTBtype(0)
        UndoImage1(0) = OrgImage
        UndoImage2(0) = OrgImage
        UndoTBtype(0) = 0

        Me.Refresh()
        HistCountAndDrawSub(OrgImage)


    End Sub

    Private Sub OriginBtn1_2_Click(sender As Object, e As EventArgs) Handles OriginBtn2.Click, OriginBtn1.Click

        ' Each button refits only its own side. OriginBtn1 redraws the original on the left and
        ' the other button redraws the preview on the right; then the clicked button hides itself.
        If DirectCast(sender, Button) Is OriginBtn1 Then
            PanelPicBoxSetAndDrawSub(OrgImage, Panel4, PictureBox1)
        Else
            PanelPicBoxSetAndDrawSub(WkImage, Panel5, PictureBox2)
        End If

        DirectCast(sender, Button).Visible = False
    End Sub

    ''' <summary>
    ''' Each range is set here while no handlers are attached. Every bar except TrackBar3 starts at
    ''' its no-change value 0, and TrackBar3's range is centred on 0.
    ''' </summary>
    Private Sub TrackBarInitSub()
        TrackBar1.SmallChange = 1           '１クリック時の増加量
        TrackBar1.LargeChange = 10          'スクロールバー型のときの無効領域クリック時の増加量(ｸﾘｯｸ効果なし)
        TrackBar1.TickFrequency = 10        '目盛り
        TrackBar1.Minimum = 0               '最小
        TrackBar1.Maximum = 100             '最大

        TrackBar2.SmallChange = 1
        TrackBar2.LargeChange = 10
        TrackBar2.TickFrequency = 10
        TrackBar2.Minimum = 0
        TrackBar2.Maximum = 100

        TrackBar3.SmallChange = 1
        TrackBar3.LargeChange = 10
        TrackBar3.TickFrequency = 10
        TrackBar3.Minimum = -100
        TrackBar3.Maximum = 100

        TrackBar4.SmallChange = 1
        TrackBar4.LargeChange = 10
        TrackBar4.TickFrequency = 10
        TrackBar4.Minimum = 0
        TrackBar4.Maximum = 100
        TrackBar5.SmallChange = 1
        TrackBar5.LargeChange = 10
        TrackBar5.TickFrequency = 10
        TrackBar5.Minimum = 0
        TrackBar5.Maximum = 100
        TrackBar6.SmallChange = 1
        TrackBar6.LargeChange = 10
        TrackBar6.TickFrequency = 10
        TrackBar6.Minimum = 0
        TrackBar6.Maximum = 100

        TrackBar7.SmallChange = 1
        TrackBar7.LargeChange = 10
        TrackBar7.TickFrequency = 10
        TrackBar7.Minimum = 0
        TrackBar7.Maximum = 100

        TrackBar8.SmallChange = 1
        TrackBar8.LargeChange = 10
        TrackBar8.TickFrequency = 10
        TrackBar8.Minimum = 0
        TrackBar8.Maximum = 100

    End Sub

    Private Sub TrackBar1_Scroll(sender As Object, e As EventArgs)
        TB1DispSub()

    End Sub

    Private Sub TrackBar1_ValueChanged(sender As Object, e As EventArgs)
        If LoadSw = True Then
            TB1DispSub()
        End If
    End Sub

    Private Sub TB1DispSub()


        ' Both handlers are detached while the preview is rebuilt, so an event raised during this
        ' work does not re-enter it. They are attached again as the last step.
        RemoveHandler TrackBar1.Scroll, AddressOf TrackBar1_Scroll
        RemoveHandler TrackBar1.ValueChanged, AddressOf TrackBar1_ValueChanged

        Label1.Text = TrackBar1.Value

        ' The bar maps to a saturation factor: 0 gives 1.0 (no change), 25 gives 1.5, and 100
        ' gives 3.0. The source is always CurImage, so moving the bar back and forth never
        ' compounds the effect.
        WkImage = ChangeSaturation(CurImage, TrackBar1.Value / 50.0F + 1.0F)
        PictureBox2.Image = WkImage
        HistCountAndDrawSub(WkImage)

        OKBtn1.Enabled = True

        AddHandler TrackBar1.Scroll, AddressOf TrackBar1_Scroll
        AddHandler TrackBar1.ValueChanged, AddressOf TrackBar1_ValueChanged

    End Sub
    Private Sub OKBtn1_Click(sender As Object, e As EventArgs) Handles OKBtn1.Click

        ' UndoSaveSub runs before CurImage is replaced, so at that moment CurImage still holds the
        ' previous committed image and WkImage holds the new one.
        UndoSaveSub(1)
        CurImage = WkImage
        Panel11.Visible = False
        CurPanel = 0

        MenuStatusSub1(True)
        ' Unlike Cancel, MenuStatusSub2(True) is not called. Save and Original are switched on
        ' outright, and Undo and Redo keep whatever state they have at this point.
        TsSave.Enabled = True
        TsOriginal.Enabled = True

        SsLabel1.Text = ""
        SsLabel2.Text = "[Esc]ｳｲﾝﾄﾞｳを閉じる"

        If UndoCtr > 0 Then SsLabel3.Text = "[←]Undo [→]Redo"


    End Sub

    Private Sub CanBtn1_Click(sender As Object, e As EventArgs) Handles CanBtn1.Click

        ' The preview is discarded by pointing WkImage back at CurImage, which ColorMatrixImage
        ' never alters.
        WkImage = CurImage
        PictureBox2.Image = CurImage
        HistCountAndDrawSub(WkImage)

        Panel11.Visible = False
        CurPanel = 0
        MenuStatusSub1(True)
        MenuStatusSub2(True)

        SsLabel1.Text = ""
        SsLabel2.Text = "[Esc]ｳｲﾝﾄﾞｳを閉じる"

        If UndoCtr > 0 Then SsLabel3.Text = "[←]Undo [→]Redo"

    End Sub

    Private Sub TrackBar2_Scroll(sender As Object, e As EventArgs)
        TB2DispSub()
    End Sub

    Private Sub TrackBar2_ValueChanged(sender As Object, e As EventArgs)
        If LoadSw = True Then
            TB2DispSub()
        End If
    End Sub

    Private Sub TB2DispSub()
        RemoveHandler TrackBar2.Scroll, AddressOf TrackBar2_Scroll
        RemoveHandler TrackBar2.ValueChanged, AddressOf TrackBar2_ValueChanged

        Label2.Text = TrackBar2.Value

        ' The bar from 0 to 100 maps to 0 to 50. For example, 60 gives 30. CInt rounds halves to
        ' even, so 1 (0.5) gives 0 and 3 (1.5) gives 2.
        WkImage = AdjustContrast(CurImage, CInt(TrackBar2.Value / 100 * 50))
        PictureBox2.Image = WkImage
        HistCountAndDrawSub(WkImage)

        OkBtn2.Enabled = True


        AddHandler TrackBar2.Scroll, AddressOf TrackBar2_Scroll
        AddHandler TrackBar2.ValueChanged, AddressOf TrackBar2_ValueChanged
    End Sub

#Region "画像の調整"
    ' Each adjustment is a colour matrix on R, G and B: channel c becomes
    ' m(c,0)*R + m(c,1)*G + m(c,2)*B + m(c,3), rounded and kept within 0-255; alpha stays.
    ' Luminance uses the weights of the histogram (0.299, 0.587, 0.114).
    Private Shared ReadOnly LumW() As Single = {0.299F, 0.587F, 0.114F}

    '色調（彩度）: s = 1.0 leaves the photo as it is, 3.0 triples each colour's distance from its grey
    Friend Shared Function ChangeSaturation(img As Image, s As Single) As Image
        ' Each row sums to (1 - s) + s = 1, so greys stay grey. For example, with s = 2.0 the red
        ' row is (1.701, -0.587, -0.114), and the pixel (100, 100, 100) stays 100.
        Dim m(2, 3) As Single
        For c As Integer = 0 To 2
            For k As Integer = 0 To 2
                m(c, k) = (1 - s) * LumW(k) + If(c = k, s, 0)
            Next
        Next
        Return ColorMatrixImage(img, m)
    End Function

    'コントラスト: 0-50 stretches each channel away from the middle grey 128 by (100 + value) / 100
    Friend Shared Function AdjustContrast(img As Image, value As Integer) As Image
        ' For example, value 30 gives f = 1.3 and an offset of 128 * (1 - 1.3) = -38.4. A channel
        ' of 200 becomes 221.6, which is 222, while 128 stays 128.
        Dim f As Single = (100 + value) / 100.0F
        Dim m(2, 3) As Single
        For c As Integer = 0 To 2
            m(c, c) = f
            m(c, 3) = 128 * (1 - f)
        Next
        Return ColorMatrixImage(img, m)
    End Function

    '明るさ: -100 to 100 is added to each channel
    Friend Shared Function AdjustBrightness(img As Image, value As Integer) As Image
        Dim m(2, 3) As Single
        For c As Integer = 0 To 2
            m(c, c) = 1
            ' For example, value -30 turns a channel of 20 into -10, which the clamp raises to 0.
            m(c, 3) = value
        Next
        Return ColorMatrixImage(img, m)
    End Function

    '色合い: each channel is multiplied by its factor (1.0 = as it is)
    Friend Shared Function CreateColorCorrectedImage(img As Image, r As Single, g As Single, b As Single) As Image
        Dim m(2, 3) As Single
        ' The off-diagonal terms and offsets stay 0, so each channel depends only on itself. For
        ' example, r = 1.2 turns a red of 220 into 264, which is clamped to 255.
        m(0, 0) = r
        m(1, 1) = g
        m(2, 2) = b
        Return ColorMatrixImage(img, m)
    End Function

    'モノクロ: 1.0 leaves the photo as it is, 0.5 makes it fully grey; between, the two are mixed
    Friend Shared Function CreateGrayscaleImage(img As Image, f As Single) As Image
        ' All three rows hold the same weights, so at full effect every channel gets the pixel's
        ' luminance. For example, (200, 100, 0) gives 59.8 + 58.7 = 118.5, which rounds to even,
        ' 118.
        Dim grey(,) As Single = {{LumW(0), LumW(1), LumW(2)}, {LumW(0), LumW(1), LumW(2)}, {LumW(0), LumW(1), LumW(2)}}
        Return ColorMatrixImage(img, MixMatrix(grey, f))
    End Function

    'セピア調: as the grey, with the sepia tone matrix
    Friend Shared Function CreateSepiatoneImage(img As Image, f As Single) As Image
        ' These rows sum to more than 1, so bright pixels clip. At f = 0.5, white becomes red
        ' 344.5 (clamped to 255), green 1.203 * 255 = 306.8 (clamped to 255) and blue 0.937 * 255
        ' = 238.9, which rounds to 239.
        Dim sepia(,) As Single = {{0.393F, 0.769F, 0.189F}, {0.349F, 0.686F, 0.168F}, {0.272F, 0.534F, 0.131F}}
        Return ColorMatrixImage(img, MixMatrix(sepia, f))
    End Function

    ' The weight of the effect is (1 - f) * 2: f = 1.0 gives the photo, f = 0.5 the effect alone.
    Private Shared Function MixMatrix(effect(,) As Single, f As Single) As Single(,)
        ' t is clamped to 0 to 1. For example, f = 0.75 gives t = 0.5, so each diagonal entry
        ' becomes half the effect plus 0.5. Any f of 1 or more gives the photo unchanged, and f of
        ' 0.5 or less gives the effect alone.
        Dim t As Single = Math.Max(0, Math.Min(1, (1 - f) * 2))
        Dim m(2, 3) As Single
        For c As Integer = 0 To 2
            For k As Integer = 0 To 2
                m(c, k) = t * effect(c, k) + If(c = k, 1 - t, 0)
            Next
        Next
        Return m
    End Function

    Private Shared Function ColorMatrixImage(img As Image, m(,) As Single) As Image
        ' Clone with a rectangle and a format gives a new 32bpp bitmap, so the input image is left
        ' as it is. The input must be a Bitmap, or CType throws.
        Dim bmp As Bitmap = CType(img, Bitmap).Clone(New Rectangle(0, 0, img.Width, img.Height), Imaging.PixelFormat.Format32bppArgb)
        Dim bmpData As Imaging.BitmapData = bmp.LockBits(New Rectangle(0, 0, bmp.Width, bmp.Height),
            Imaging.ImageLockMode.ReadWrite, Imaging.PixelFormat.Format32bppArgb)
        Dim px(bmpData.Stride * bmp.Height - 1) As Byte
        Runtime.InteropServices.Marshal.Copy(bmpData.Scan0, px, 0, px.Length)
        For y As Integer = 0 To bmp.Height - 1
            ' Stride can be larger than Width * 4 because rows are padded. Only the pixel bytes of
            ' each row are visited, 4 at a time.
            For i As Integer = y * bmpData.Stride To y * bmpData.Stride + bmp.Width * 4 - 1 Step 4
                ' 32bppArgb is stored B, G, R, A.
                Dim r As Integer = px(i + 2), g As Integer = px(i + 1), b As Integer = px(i)
                ' r, g and b are read before any write, so the new red does not feed into the
                ' green or blue result. c = 0 writes i + 2 (red), 1 writes i + 1 (green), and 2
                ' writes i (blue). The clamp before CByte keeps the conversion from overflowing.
                For c As Integer = 0 To 2
                    Dim v As Single = m(c, 0) * r + m(c, 1) * g + m(c, 2) * b + m(c, 3)
                    px(i + 2 - c) = CByte(Math.Max(0, Math.Min(255, Math.Round(v))))
                Next
            Next
        Next
        ' The edited bytes are copied back before UnlockBits. The bitmap is still locked until
        ' that point, so the copy must come first.
        Runtime.InteropServices.Marshal.Copy(px, 0, bmpData.Scan0, px.Length)
        bmp.UnlockBits(bmpData)
        Return bmp
    End Function
#End Region

End Class
End Namespace
