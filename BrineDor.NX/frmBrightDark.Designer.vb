Namespace BrineDor.NX
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBrightDark
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ' The designer body: a toolbar, the original and adjusted photos side by side (Panel4 and Panel5
    ' split by Splitter1), and below them the six adjustment panels (Panel11 to Panel16, which Load
    ' stacks at BasePanel's corner) beside the histogram (PictureBox4 with CheckBox1 to CheckBox4).
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tsExit = New System.Windows.Forms.ToolStripButton()
        Me.TsSave = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.TsOriginal = New System.Windows.Forms.ToolStripButton()
        Me.tsUndo = New System.Windows.Forms.ToolStripButton()
        Me.tsRedo = New System.Windows.Forms.ToolStripButton()
        Me.TsSplitter = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.TsGamma = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.TsContrast = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.TsBriteDark = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.TsColor = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.TsGray = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.TsSepia = New System.Windows.Forms.ToolStripButton()
        Me.TsHelp = New System.Windows.Forms.ToolStripButton()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.SsLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.SsLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.SsLabel3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.OriginBtn1 = New System.Windows.Forms.Button()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.OriginBtn2 = New System.Windows.Forms.Button()
        Me.BasePanel = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.TrackBar1 = New System.Windows.Forms.TrackBar()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.OKBtn1 = New System.Windows.Forms.Button()
        Me.CanBtn1 = New System.Windows.Forms.Button()
        Me.PictureBox13 = New System.Windows.Forms.PictureBox()
        Me.PictureBox14 = New System.Windows.Forms.PictureBox()
        Me.Panel12 = New System.Windows.Forms.Panel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.TrackBar2 = New System.Windows.Forms.TrackBar()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.OkBtn2 = New System.Windows.Forms.Button()
        Me.CanBtn2 = New System.Windows.Forms.Button()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.Panel13 = New System.Windows.Forms.Panel()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.TrackBar3 = New System.Windows.Forms.TrackBar()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.OkBtn3 = New System.Windows.Forms.Button()
        Me.CanBtn3 = New System.Windows.Forms.Button()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.PictureBox8 = New System.Windows.Forms.PictureBox()
        Me.Panel14 = New System.Windows.Forms.Panel()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TrackBar4 = New System.Windows.Forms.TrackBar()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.TrackBar5 = New System.Windows.Forms.TrackBar()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TrackBar6 = New System.Windows.Forms.TrackBar()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.OkBtn4 = New System.Windows.Forms.Button()
        Me.CanBtn4 = New System.Windows.Forms.Button()
        Me.PictureBox9 = New System.Windows.Forms.PictureBox()
        Me.PictureBox10 = New System.Windows.Forms.PictureBox()
        Me.Panel15 = New System.Windows.Forms.Panel()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.TrackBar7 = New System.Windows.Forms.TrackBar()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.OkBtn5 = New System.Windows.Forms.Button()
        Me.CanBtn5 = New System.Windows.Forms.Button()
        Me.Panel16 = New System.Windows.Forms.Panel()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.TrackBar8 = New System.Windows.Forms.TrackBar()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.OkBtn6 = New System.Windows.Forms.Button()
        Me.CanBtn6 = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel5.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BasePanel.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel11.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox14, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel12.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.TrackBar2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel13.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.TrackBar3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel14.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.TrackBar4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBar5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBar6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel15.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.TrackBar7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel16.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        CType(Me.TrackBar8, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.AutoSize = False
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsExit, Me.TsSave, Me.ToolStripSeparator11, Me.TsOriginal, Me.tsUndo, Me.tsRedo, Me.TsSplitter, Me.ToolStripSeparator5, Me.TsGamma, Me.ToolStripSeparator6, Me.TsContrast, Me.ToolStripSeparator7, Me.TsBriteDark, Me.ToolStripSeparator8, Me.TsColor, Me.ToolStripSeparator9, Me.TsGray, Me.ToolStripSeparator10, Me.TsSepia, Me.TsHelp})
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Padding = New System.Windows.Forms.Padding(5, 0, 1, 0)
        Me.ToolStrip1.Size = New System.Drawing.Size(1000, 30)
        '
        'tsExit
        '
        Me.tsExit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsExit.Name = "tsExit"
        Me.tsExit.Text = "閉じる"
        Me.tsExit.ToolTipText = "ウィンドウを閉じる [Esc]"
        '
        'TsSave
        '
        Me.TsSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.TsSave.Name = "TsSave"
        Me.TsSave.Text = "保存"
        Me.TsSave.ToolTipText = "調整した写真を保存してウィンドウを閉じる"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        '
        'TsOriginal
        '
        Me.TsOriginal.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.TsOriginal.Name = "TsOriginal"
        Me.TsOriginal.Text = "元の写真"
        Me.TsOriginal.ToolTipText = "調整前の写真に戻す"
        '
        'tsUndo
        '
        Me.tsUndo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsUndo.Name = "tsUndo"
        Me.tsUndo.Text = "Undo"
        Me.tsUndo.ToolTipText = "直前の調整を取り消す [←]"
        '
        'tsRedo
        '
        Me.tsRedo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsRedo.Name = "tsRedo"
        Me.tsRedo.Text = "Redo"
        Me.tsRedo.ToolTipText = "取り消した調整をやり直す [→]"
        '
        'TsSplitter
        '
        Me.TsSplitter.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.TsSplitter.Name = "TsSplitter"
        Me.TsSplitter.Text = "分割位置"
        Me.TsSplitter.ToolTipText = "左右の写真の表示幅を等分に戻す"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        '
        'TsGamma
        '
        Me.TsGamma.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.TsGamma.Name = "TsGamma"
        Me.TsGamma.Text = "色調(F1)"
        Me.TsGamma.ToolTipText = "色調（彩度）を調整する [F1]"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        '
        'TsContrast
        '
        Me.TsContrast.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.TsContrast.Name = "TsContrast"
        Me.TsContrast.Text = "コントラスト(F2)"
        Me.TsContrast.ToolTipText = "コントラストを調整する [F2]"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        '
        'TsBriteDark
        '
        Me.TsBriteDark.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.TsBriteDark.Name = "TsBriteDark"
        Me.TsBriteDark.Text = "明るさ(F3)"
        Me.TsBriteDark.ToolTipText = "明るさを調整する [F3]"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        '
        'TsColor
        '
        Me.TsColor.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.TsColor.Name = "TsColor"
        Me.TsColor.Text = "色合い(F4)"
        Me.TsColor.ToolTipText = "赤・緑・青のバランスを調整する [F4]"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        '
        'TsGray
        '
        Me.TsGray.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.TsGray.Name = "TsGray"
        Me.TsGray.Text = "モノクロ(F5)"
        Me.TsGray.ToolTipText = "モノクロ（グレースケール）に変換する [F5]"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        '
        'TsSepia
        '
        Me.TsSepia.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.TsSepia.Name = "TsSepia"
        Me.TsSepia.Text = "セピア(F6)"
        Me.TsSepia.ToolTipText = "セピア調に変換する [F6]"
        '
        'TsHelp
        '
        Me.TsHelp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.TsHelp.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.TsHelp.Name = "TsHelp"
        Me.TsHelp.Text = "ヘルプ"
        Me.TsHelp.ToolTipText = "ヘルプを表示する"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SsLabel1, Me.SsLabel2, Me.SsLabel3})
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.SizingGrip = False
        '
        'SsLabel1
        '
        Me.SsLabel1.Margin = New System.Windows.Forms.Padding(10, 3, 10, 2)
        Me.SsLabel1.Name = "SsLabel1"
        '
        'SsLabel2
        '
        Me.SsLabel2.Margin = New System.Windows.Forms.Padding(10, 3, 10, 2)
        Me.SsLabel2.Name = "SsLabel2"
        '
        'SsLabel3
        '
        Me.SsLabel3.Margin = New System.Windows.Forms.Padding(10, 3, 10, 2)
        Me.SsLabel3.Name = "SsLabel3"
        '
        'Panel3
        '
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Controls.Add(Me.Panel5)
        Me.Panel3.Controls.Add(Me.Splitter1)
        Me.Panel3.Controls.Add(Me.Panel1)
        '
        'Panel1
        '
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel1.Padding = New System.Windows.Forms.Padding(4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(494, 100)
        Me.Panel1.Controls.Add(Me.Panel4)
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.DimGray
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Controls.Add(Me.OriginBtn1)
        Me.Panel4.Controls.Add(Me.PictureBox1)
        '
        'PictureBox1
        '
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(100, 100)
        '
        'OriginBtn1
        '
        Me.OriginBtn1.BackColor = System.Drawing.SystemColors.Control
        Me.OriginBtn1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.OriginBtn1.Location = New System.Drawing.Point(4, 4)
        Me.OriginBtn1.Name = "OriginBtn1"
        Me.OriginBtn1.Size = New System.Drawing.Size(90, 26)
        Me.OriginBtn1.Text = "全体表示"
        Me.ToolTip1.SetToolTip(Me.OriginBtn1, "拡大・移動した写真を枠に合わせて表示し直す")
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.DimGray
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Controls.Add(Me.OriginBtn2)
        Me.Panel5.Controls.Add(Me.PictureBox2)
        '
        'PictureBox2
        '
        Me.PictureBox2.TabStop = False
        Me.PictureBox2.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(100, 100)
        '
        'OriginBtn2
        '
        Me.OriginBtn2.BackColor = System.Drawing.SystemColors.Control
        Me.OriginBtn2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.OriginBtn2.Location = New System.Drawing.Point(4, 4)
        Me.OriginBtn2.Name = "OriginBtn2"
        Me.OriginBtn2.Size = New System.Drawing.Size(90, 26)
        Me.OriginBtn2.Text = "全体表示"
        Me.ToolTip1.SetToolTip(Me.OriginBtn2, "拡大・移動した写真を枠に合わせて表示し直す")
        '
        'Splitter1
        '
        Me.Splitter1.MinExtra = 100
        Me.Splitter1.MinSize = 100
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(4, 100)
        '
        'BasePanel
        '
        Me.BasePanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.BasePanel.Name = "BasePanel"
        Me.BasePanel.Size = New System.Drawing.Size(1000, 150)
        Me.BasePanel.Controls.Add(Me.Panel11)
        Me.BasePanel.Controls.Add(Me.Panel12)
        Me.BasePanel.Controls.Add(Me.Panel13)
        Me.BasePanel.Controls.Add(Me.Panel14)
        Me.BasePanel.Controls.Add(Me.Panel15)
        Me.BasePanel.Controls.Add(Me.Panel16)
        Me.BasePanel.Controls.Add(Me.Label9)
        Me.BasePanel.Controls.Add(Me.Label11)
        Me.BasePanel.Controls.Add(Me.CheckBox1)
        Me.BasePanel.Controls.Add(Me.CheckBox2)
        Me.BasePanel.Controls.Add(Me.CheckBox3)
        Me.BasePanel.Controls.Add(Me.CheckBox4)
        Me.BasePanel.Controls.Add(Me.PictureBox4)
        '
        'Label9
        '
        Me.Label9.AutoSize = False
        Me.Label9.Location = New System.Drawing.Point(650, 4)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(100, 18)
        Me.Label9.Text = "ヒストグラム"
        '
        'Label11
        '
        Me.Label11.AutoSize = False
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label11.Location = New System.Drawing.Point(860, 4)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(118, 18)
        Me.Label11.Text = ""
        '
        'CheckBox1
        '
        Me.CheckBox1.Location = New System.Drawing.Point(650, 30)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(64, 22)
        Me.CheckBox1.Text = "輝度"
        Me.ToolTip1.SetToolTip(Me.CheckBox1, "明るさのヒストグラムを表示する")
        '
        'CheckBox2
        '
        Me.CheckBox2.Location = New System.Drawing.Point(650, 55)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(64, 22)
        Me.CheckBox2.Text = "赤"
        Me.ToolTip1.SetToolTip(Me.CheckBox2, "赤のヒストグラムを表示する")
        '
        'CheckBox3
        '
        Me.CheckBox3.Location = New System.Drawing.Point(650, 80)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(64, 22)
        Me.CheckBox3.Text = "緑"
        Me.ToolTip1.SetToolTip(Me.CheckBox3, "緑のヒストグラムを表示する")
        '
        'CheckBox4
        '
        Me.CheckBox4.Location = New System.Drawing.Point(650, 105)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(64, 22)
        Me.CheckBox4.Text = "青"
        Me.ToolTip1.SetToolTip(Me.CheckBox4, "青のヒストグラムを表示する")
        '
        'PictureBox4
        '
        Me.PictureBox4.BackColor = System.Drawing.Color.White
        Me.PictureBox4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox4.TabStop = False
        Me.PictureBox4.Location = New System.Drawing.Point(720, 24)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(258, 118)
        '
        'Panel11
        '
        Me.Panel11.Location = New System.Drawing.Point(0, 0)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(640, 150)
        Me.Panel11.Controls.Add(Me.GroupBox1)
        '
        'GroupBox1
        '
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Text = "色調（彩度） [F1]"
        Me.GroupBox1.Controls.Add(Me.Label22)
        Me.GroupBox1.Controls.Add(Me.Label23)
        Me.GroupBox1.Controls.Add(Me.TrackBar1)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label25)
        Me.GroupBox1.Controls.Add(Me.OKBtn1)
        Me.GroupBox1.Controls.Add(Me.CanBtn1)
        Me.GroupBox1.Controls.Add(Me.PictureBox13)
        Me.GroupBox1.Controls.Add(Me.PictureBox14)
        '
        'Label22
        '
        Me.Label22.AutoSize = False
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label22.Location = New System.Drawing.Point(16, 50)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(30, 18)
        Me.Label22.Text = "弱"
        '
        'Label23
        '
        Me.Label23.AutoSize = False
        Me.Label23.Location = New System.Drawing.Point(474, 50)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(30, 18)
        Me.Label23.Text = "強"
        '
        'TrackBar1
        '
        Me.TrackBar1.AutoSize = False
        Me.TrackBar1.Location = New System.Drawing.Point(50, 38)
        Me.TrackBar1.Name = "TrackBar1"
        Me.TrackBar1.Size = New System.Drawing.Size(420, 45)
        '
        'Label1
        '
        Me.Label1.AutoSize = False
        Me.Label1.Location = New System.Drawing.Point(508, 50)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(44, 18)
        Me.Label1.Text = "0"
        '
        'Label25
        '
        Me.Label25.AutoSize = False
        Me.Label25.Location = New System.Drawing.Point(50, 90)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(420, 18)
        Me.Label25.Text = "右へ動かすほど色が鮮やかになります"
        '
        'OKBtn1
        '
        Me.OKBtn1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.OKBtn1.Location = New System.Drawing.Point(556, 30)
        Me.OKBtn1.Name = "OKBtn1"
        Me.OKBtn1.Size = New System.Drawing.Size(72, 30)
        Me.OKBtn1.Text = "OK"
        Me.ToolTip1.SetToolTip(Me.OKBtn1, "この調整を確定する [Enter]")
        '
        'CanBtn1
        '
        Me.CanBtn1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CanBtn1.Location = New System.Drawing.Point(556, 76)
        Me.CanBtn1.Name = "CanBtn1"
        Me.CanBtn1.Size = New System.Drawing.Size(72, 30)
        Me.CanBtn1.Text = "ｷｬﾝｾﾙ"
        Me.ToolTip1.SetToolTip(Me.CanBtn1, "この調整を取り消す [Esc]")
        '
        'PictureBox13
        '
        Me.PictureBox13.TabStop = False
        Me.PictureBox13.Location = New System.Drawing.Point(16, 118)
        Me.PictureBox13.Name = "PictureBox13"
        Me.PictureBox13.Size = New System.Drawing.Size(16, 16)
        '
        'PictureBox14
        '
        Me.PictureBox14.TabStop = False
        Me.PictureBox14.Location = New System.Drawing.Point(474, 118)
        Me.PictureBox14.Name = "PictureBox14"
        Me.PictureBox14.Size = New System.Drawing.Size(16, 16)
        '
        'Panel12
        '
        Me.Panel12.Location = New System.Drawing.Point(0, 0)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Size = New System.Drawing.Size(640, 150)
        Me.Panel12.Controls.Add(Me.GroupBox2)
        '
        'GroupBox2
        '
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Text = "コントラスト [F2]"
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Controls.Add(Me.Label58)
        Me.GroupBox2.Controls.Add(Me.TrackBar2)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label17)
        Me.GroupBox2.Controls.Add(Me.OkBtn2)
        Me.GroupBox2.Controls.Add(Me.CanBtn2)
        Me.GroupBox2.Controls.Add(Me.PictureBox5)
        Me.GroupBox2.Controls.Add(Me.PictureBox6)
        '
        'Label16
        '
        Me.Label16.AutoSize = False
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label16.Location = New System.Drawing.Point(16, 50)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(30, 18)
        Me.Label16.Text = "弱"
        '
        'Label58
        '
        Me.Label58.AutoSize = False
        Me.Label58.Location = New System.Drawing.Point(474, 50)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(30, 18)
        Me.Label58.Text = "強"
        '
        'TrackBar2
        '
        Me.TrackBar2.AutoSize = False
        Me.TrackBar2.Location = New System.Drawing.Point(50, 38)
        Me.TrackBar2.Name = "TrackBar2"
        Me.TrackBar2.Size = New System.Drawing.Size(420, 45)
        '
        'Label2
        '
        Me.Label2.AutoSize = False
        Me.Label2.Location = New System.Drawing.Point(508, 50)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(44, 18)
        Me.Label2.Text = "0"
        '
        'Label17
        '
        Me.Label17.AutoSize = False
        Me.Label17.Location = New System.Drawing.Point(50, 90)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(420, 18)
        Me.Label17.Text = "右へ動かすほど明暗の差が大きくなります"
        '
        'OkBtn2
        '
        Me.OkBtn2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.OkBtn2.Location = New System.Drawing.Point(556, 30)
        Me.OkBtn2.Name = "OkBtn2"
        Me.OkBtn2.Size = New System.Drawing.Size(72, 30)
        Me.OkBtn2.Text = "OK"
        Me.ToolTip1.SetToolTip(Me.OkBtn2, "この調整を確定する [Enter]")
        '
        'CanBtn2
        '
        Me.CanBtn2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CanBtn2.Location = New System.Drawing.Point(556, 76)
        Me.CanBtn2.Name = "CanBtn2"
        Me.CanBtn2.Size = New System.Drawing.Size(72, 30)
        Me.CanBtn2.Text = "ｷｬﾝｾﾙ"
        Me.ToolTip1.SetToolTip(Me.CanBtn2, "この調整を取り消す [Esc]")
        '
        'PictureBox5
        '
        Me.PictureBox5.TabStop = False
        Me.PictureBox5.Location = New System.Drawing.Point(16, 118)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(16, 16)
        '
        'PictureBox6
        '
        Me.PictureBox6.TabStop = False
        Me.PictureBox6.Location = New System.Drawing.Point(474, 118)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(16, 16)
        '
        'Panel13
        '
        Me.Panel13.Location = New System.Drawing.Point(0, 0)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Size = New System.Drawing.Size(640, 150)
        Me.Panel13.Controls.Add(Me.GroupBox3)
        '
        'GroupBox3
        '
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Text = "明るさ [F3]"
        Me.GroupBox3.Controls.Add(Me.Label56)
        Me.GroupBox3.Controls.Add(Me.Label57)
        Me.GroupBox3.Controls.Add(Me.TrackBar3)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.Label18)
        Me.GroupBox3.Controls.Add(Me.OkBtn3)
        Me.GroupBox3.Controls.Add(Me.CanBtn3)
        Me.GroupBox3.Controls.Add(Me.PictureBox7)
        Me.GroupBox3.Controls.Add(Me.PictureBox8)
        '
        'Label56
        '
        Me.Label56.AutoSize = False
        Me.Label56.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label56.Location = New System.Drawing.Point(16, 50)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(30, 18)
        Me.Label56.Text = "暗"
        '
        'Label57
        '
        Me.Label57.AutoSize = False
        Me.Label57.Location = New System.Drawing.Point(474, 50)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(30, 18)
        Me.Label57.Text = "明"
        '
        'TrackBar3
        '
        Me.TrackBar3.AutoSize = False
        Me.TrackBar3.Location = New System.Drawing.Point(50, 38)
        Me.TrackBar3.Name = "TrackBar3"
        Me.TrackBar3.Size = New System.Drawing.Size(420, 45)
        '
        'Label3
        '
        Me.Label3.AutoSize = False
        Me.Label3.Location = New System.Drawing.Point(508, 50)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(44, 18)
        Me.Label3.Text = "0"
        '
        'Label18
        '
        Me.Label18.AutoSize = False
        Me.Label18.Location = New System.Drawing.Point(50, 90)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(420, 18)
        Me.Label18.Text = "左へ動かすと暗く、右へ動かすと明るくなります"
        '
        'OkBtn3
        '
        Me.OkBtn3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.OkBtn3.Location = New System.Drawing.Point(556, 30)
        Me.OkBtn3.Name = "OkBtn3"
        Me.OkBtn3.Size = New System.Drawing.Size(72, 30)
        Me.OkBtn3.Text = "OK"
        Me.ToolTip1.SetToolTip(Me.OkBtn3, "この調整を確定する [Enter]")
        '
        'CanBtn3
        '
        Me.CanBtn3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CanBtn3.Location = New System.Drawing.Point(556, 76)
        Me.CanBtn3.Name = "CanBtn3"
        Me.CanBtn3.Size = New System.Drawing.Size(72, 30)
        Me.CanBtn3.Text = "ｷｬﾝｾﾙ"
        Me.ToolTip1.SetToolTip(Me.CanBtn3, "この調整を取り消す [Esc]")
        '
        'PictureBox7
        '
        Me.PictureBox7.TabStop = False
        Me.PictureBox7.Location = New System.Drawing.Point(16, 118)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(16, 16)
        '
        'PictureBox8
        '
        Me.PictureBox8.TabStop = False
        Me.PictureBox8.Location = New System.Drawing.Point(474, 118)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(16, 16)
        '
        'Panel14
        '
        Me.Panel14.Location = New System.Drawing.Point(0, 0)
        Me.Panel14.Name = "Panel14"
        Me.Panel14.Size = New System.Drawing.Size(640, 150)
        Me.Panel14.Controls.Add(Me.GroupBox4)
        '
        'GroupBox4
        '
        Me.GroupBox4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Text = "色合い（カラーバランス） [F4]"
        Me.GroupBox4.Controls.Add(Me.Label14)
        Me.GroupBox4.Controls.Add(Me.TrackBar4)
        Me.GroupBox4.Controls.Add(Me.Label4)
        Me.GroupBox4.Controls.Add(Me.Label15)
        Me.GroupBox4.Controls.Add(Me.TrackBar5)
        Me.GroupBox4.Controls.Add(Me.Label5)
        Me.GroupBox4.Controls.Add(Me.Label12)
        Me.GroupBox4.Controls.Add(Me.TrackBar6)
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Controls.Add(Me.OkBtn4)
        Me.GroupBox4.Controls.Add(Me.CanBtn4)
        Me.GroupBox4.Controls.Add(Me.PictureBox9)
        Me.GroupBox4.Controls.Add(Me.PictureBox10)
        '
        'Label14
        '
        Me.Label14.AutoSize = False
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label14.Location = New System.Drawing.Point(16, 30)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(30, 18)
        Me.Label14.Text = "赤"
        '
        'TrackBar4
        '
        Me.TrackBar4.AutoSize = False
        Me.TrackBar4.Location = New System.Drawing.Point(50, 20)
        Me.TrackBar4.Name = "TrackBar4"
        Me.TrackBar4.Size = New System.Drawing.Size(420, 40)
        '
        'Label4
        '
        Me.Label4.AutoSize = False
        Me.Label4.Location = New System.Drawing.Point(508, 30)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(44, 18)
        Me.Label4.Text = "0"
        '
        'Label15
        '
        Me.Label15.AutoSize = False
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label15.Location = New System.Drawing.Point(16, 70)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(30, 18)
        Me.Label15.Text = "緑"
        '
        'TrackBar5
        '
        Me.TrackBar5.AutoSize = False
        Me.TrackBar5.Location = New System.Drawing.Point(50, 60)
        Me.TrackBar5.Name = "TrackBar5"
        Me.TrackBar5.Size = New System.Drawing.Size(420, 40)
        '
        'Label5
        '
        Me.Label5.AutoSize = False
        Me.Label5.Location = New System.Drawing.Point(508, 70)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(44, 18)
        Me.Label5.Text = "0"
        '
        'Label12
        '
        Me.Label12.AutoSize = False
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label12.Location = New System.Drawing.Point(16, 110)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(30, 18)
        Me.Label12.Text = "青"
        '
        'TrackBar6
        '
        Me.TrackBar6.AutoSize = False
        Me.TrackBar6.Location = New System.Drawing.Point(50, 100)
        Me.TrackBar6.Name = "TrackBar6"
        Me.TrackBar6.Size = New System.Drawing.Size(420, 40)
        '
        'Label6
        '
        Me.Label6.AutoSize = False
        Me.Label6.Location = New System.Drawing.Point(508, 110)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(44, 18)
        Me.Label6.Text = "0"
        '
        'OkBtn4
        '
        Me.OkBtn4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.OkBtn4.Location = New System.Drawing.Point(556, 30)
        Me.OkBtn4.Name = "OkBtn4"
        Me.OkBtn4.Size = New System.Drawing.Size(72, 30)
        Me.OkBtn4.Text = "OK"
        Me.ToolTip1.SetToolTip(Me.OkBtn4, "この調整を確定する [Enter]")
        '
        'CanBtn4
        '
        Me.CanBtn4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CanBtn4.Location = New System.Drawing.Point(556, 76)
        Me.CanBtn4.Name = "CanBtn4"
        Me.CanBtn4.Size = New System.Drawing.Size(72, 30)
        Me.CanBtn4.Text = "ｷｬﾝｾﾙ"
        Me.ToolTip1.SetToolTip(Me.CanBtn4, "この調整を取り消す [Esc]")
        '
        'PictureBox9
        '
        Me.PictureBox9.TabStop = False
        Me.PictureBox9.Location = New System.Drawing.Point(16, 118)
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox9.Size = New System.Drawing.Size(16, 16)
        '
        'PictureBox10
        '
        Me.PictureBox10.TabStop = False
        Me.PictureBox10.Location = New System.Drawing.Point(474, 118)
        Me.PictureBox10.Name = "PictureBox10"
        Me.PictureBox10.Size = New System.Drawing.Size(16, 16)
        '
        'Panel15
        '
        Me.Panel15.Location = New System.Drawing.Point(0, 0)
        Me.Panel15.Name = "Panel15"
        Me.Panel15.Size = New System.Drawing.Size(640, 150)
        Me.Panel15.Controls.Add(Me.GroupBox5)
        '
        'GroupBox5
        '
        Me.GroupBox5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Text = "モノクロ（グレースケール） [F5]"
        Me.GroupBox5.Controls.Add(Me.TrackBar7)
        Me.GroupBox5.Controls.Add(Me.Label7)
        Me.GroupBox5.Controls.Add(Me.OkBtn5)
        Me.GroupBox5.Controls.Add(Me.CanBtn5)
        '
        'TrackBar7
        '
        Me.TrackBar7.AutoSize = False
        Me.TrackBar7.Location = New System.Drawing.Point(50, 38)
        Me.TrackBar7.Name = "TrackBar7"
        Me.TrackBar7.Size = New System.Drawing.Size(420, 45)
        '
        'Label7
        '
        Me.Label7.AutoSize = False
        Me.Label7.Location = New System.Drawing.Point(508, 50)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(44, 18)
        Me.Label7.Text = "0"
        '
        'OkBtn5
        '
        Me.OkBtn5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.OkBtn5.Location = New System.Drawing.Point(556, 30)
        Me.OkBtn5.Name = "OkBtn5"
        Me.OkBtn5.Size = New System.Drawing.Size(72, 30)
        Me.OkBtn5.Text = "OK"
        Me.ToolTip1.SetToolTip(Me.OkBtn5, "この調整を確定する [Enter]")
        '
        'CanBtn5
        '
        Me.CanBtn5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CanBtn5.Location = New System.Drawing.Point(556, 76)
        Me.CanBtn5.Name = "CanBtn5"
        Me.CanBtn5.Size = New System.Drawing.Size(72, 30)
        Me.CanBtn5.Text = "ｷｬﾝｾﾙ"
        Me.ToolTip1.SetToolTip(Me.CanBtn5, "この調整を取り消す [Esc]")
        '
        'Panel16
        '
        Me.Panel16.Location = New System.Drawing.Point(0, 0)
        Me.Panel16.Name = "Panel16"
        Me.Panel16.Size = New System.Drawing.Size(640, 150)
        Me.Panel16.Controls.Add(Me.GroupBox6)
        '
        'GroupBox6
        '
        Me.GroupBox6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Text = "セピア調 [F6]"
        Me.GroupBox6.Controls.Add(Me.TrackBar8)
        Me.GroupBox6.Controls.Add(Me.Label8)
        Me.GroupBox6.Controls.Add(Me.OkBtn6)
        Me.GroupBox6.Controls.Add(Me.CanBtn6)
        '
        'TrackBar8
        '
        Me.TrackBar8.AutoSize = False
        Me.TrackBar8.Location = New System.Drawing.Point(50, 38)
        Me.TrackBar8.Name = "TrackBar8"
        Me.TrackBar8.Size = New System.Drawing.Size(420, 45)
        '
        'Label8
        '
        Me.Label8.AutoSize = False
        Me.Label8.Location = New System.Drawing.Point(508, 50)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(44, 18)
        Me.Label8.Text = "0"
        '
        'OkBtn6
        '
        Me.OkBtn6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.OkBtn6.Location = New System.Drawing.Point(556, 30)
        Me.OkBtn6.Name = "OkBtn6"
        Me.OkBtn6.Size = New System.Drawing.Size(72, 30)
        Me.OkBtn6.Text = "OK"
        Me.ToolTip1.SetToolTip(Me.OkBtn6, "この調整を確定する [Enter]")
        '
        'CanBtn6
        '
        Me.CanBtn6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CanBtn6.Location = New System.Drawing.Point(556, 76)
        Me.CanBtn6.Name = "CanBtn6"
        Me.CanBtn6.Size = New System.Drawing.Size(72, 30)
        Me.CanBtn6.Text = "ｷｬﾝｾﾙ"
        Me.ToolTip1.SetToolTip(Me.CanBtn6, "この調整を取り消す [Esc]")
        '
        'frmBrightDark
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 720)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.BasePanel)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(1016, 600)
        Me.Name = "frmBrightDark"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "写真の調整（色調・コントラスト・明るさ・色合い・モノクロ・セピア）"
        CType(Me.TrackBar8, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox6.ResumeLayout(False)
        Me.Panel16.ResumeLayout(False)
        CType(Me.TrackBar7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        Me.Panel15.ResumeLayout(False)
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBar6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBar5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBar4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.Panel14.ResumeLayout(False)
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBar3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.Panel13.ResumeLayout(False)
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBar2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.Panel12.ResumeLayout(False)
        CType(Me.PictureBox14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.Panel11.ResumeLayout(False)
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.BasePanel.ResumeLayout(False)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel5.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub


    Friend WithEvents Label15 As Label
    Friend WithEvents TrackBar4 As TrackBar
    Friend WithEvents PictureBox9 As PictureBox
    Friend WithEvents PictureBox10 As PictureBox
    Friend WithEvents Panel13 As Panel
    Friend WithEvents Label18 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label57 As Label
    Friend WithEvents Label56 As Label
    Friend WithEvents TrackBar3 As TrackBar
    Friend WithEvents PictureBox7 As PictureBox
    Friend WithEvents PictureBox8 As PictureBox
    Friend WithEvents Panel12 As Panel
    Friend WithEvents Label17 As Label
    Friend WithEvents PictureBox5 As PictureBox
    Friend WithEvents PictureBox6 As PictureBox
    Friend WithEvents Label16 As Label
    Friend WithEvents Label58 As Label
    Friend WithEvents TrackBar2 As TrackBar
    Friend WithEvents Label2 As Label
    Friend WithEvents Panel11 As Panel
    Friend WithEvents Label25 As Label
    Friend WithEvents Label22 As Label
    Friend WithEvents Label23 As Label
    Friend WithEvents TrackBar1 As TrackBar
    Friend WithEvents Label1 As Label
    Friend WithEvents PictureBox13 As PictureBox
    Friend WithEvents PictureBox14 As PictureBox
    Friend WithEvents TsGamma As ToolStripButton
    Friend WithEvents ToolStripSeparator5 As ToolStripSeparator
    Friend WithEvents TsContrast As ToolStripButton
    Friend WithEvents ToolStripSeparator6 As ToolStripSeparator
    Friend WithEvents TsBriteDark As ToolStripButton
    Friend WithEvents ToolStripSeparator7 As ToolStripSeparator
    Friend WithEvents TsColor As ToolStripButton
    Friend WithEvents ToolStripSeparator8 As ToolStripSeparator
    Friend WithEvents TsGray As ToolStripButton
    Friend WithEvents ToolStripSeparator9 As ToolStripSeparator
    Friend WithEvents TsSepia As ToolStripButton
    Friend WithEvents ToolStripSeparator10 As ToolStripSeparator
    Friend WithEvents BasePanel As Panel
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents GroupBox6 As GroupBox
    Friend WithEvents GroupBox5 As GroupBox
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents CanBtn1 As Button
    Friend WithEvents OKBtn1 As Button
    Friend WithEvents CanBtn2 As Button
    Friend WithEvents OkBtn2 As Button
    Friend WithEvents CanBtn3 As Button
    Friend WithEvents OkBtn3 As Button
    Friend WithEvents CanBtn4 As Button
    Friend WithEvents OkBtn4 As Button
    Friend WithEvents CanBtn5 As Button
    Friend WithEvents OkBtn5 As Button
    Friend WithEvents CanBtn6 As Button
    Friend WithEvents OkBtn6 As Button
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents SsLabel3 As ToolStripStatusLabel
    Friend WithEvents ToolTip2 As ToolTip
    Friend WithEvents tsExit As ToolStripButton
    Friend WithEvents TsSave As ToolStripButton
    Friend WithEvents TsOriginal As ToolStripButton
    Friend WithEvents tsUndo As ToolStripButton
    Friend WithEvents tsRedo As ToolStripButton
    Friend WithEvents TsSplitter As ToolStripButton
    Friend WithEvents TsHelp As ToolStripButton
    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents SsLabel1 As ToolStripStatusLabel
    Friend WithEvents SsLabel2 As ToolStripStatusLabel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Splitter1 As Splitter
    Friend WithEvents Panel4 As Panel
    Friend WithEvents Panel5 As Panel
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents OriginBtn1 As Button
    Friend WithEvents OriginBtn2 As Button
    Friend WithEvents Panel14 As Panel
    Friend WithEvents Panel15 As Panel
    Friend WithEvents Panel16 As Panel
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents PictureBox4 As PictureBox
    Friend WithEvents CheckBox1 As CheckBox
    Friend WithEvents CheckBox2 As CheckBox
    Friend WithEvents CheckBox3 As CheckBox
    Friend WithEvents CheckBox4 As CheckBox
End Class
End Namespace
