Namespace JaldaZa.NX
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWeatherView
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

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWeatherView))
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.TsClose = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.TsYYNext = New System.Windows.Forms.ToolStripButton()
        Me.TsMMNext = New System.Windows.Forms.ToolStripButton()
        Me.TsHome = New System.Windows.Forms.ToolStripButton()
        Me.TsMMBack = New System.Windows.Forms.ToolStripButton()
        Me.TsYYBack = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.TsGraphType = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tsLineGraph = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsLineGraphMax = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsLineGraphMin = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsRedBarGraph = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsBlueBarGraph = New System.Windows.Forms.ToolStripMenuItem()
        Me.TsGraphSize = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tsDefaultSize = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsHighPart = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsMiddlePart = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsLowPart = New System.Windows.Forms.ToolStripMenuItem()
        Me.TsGraphTani = New System.Windows.Forms.ToolStripDropDownButton()
        Me.TsDay = New System.Windows.Forms.ToolStripMenuItem()
        Me.TsWeek = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.TsPrint = New System.Windows.Forms.ToolStripButton()
        Me.TsExport = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.TsHelp = New System.Windows.Forms.ToolStripButton()
        Me.TsLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.PrintPreviewDialog1 = New PrintPreviewDialog()
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.BasePanel = New System.Windows.Forms.Panel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.BasePanel.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label7.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.Location = New System.Drawing.Point(488, 3)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(76, 16)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "土"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Silver
        Me.Label6.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.Location = New System.Drawing.Point(408, 3)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(76, 16)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "金"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Silver
        Me.Label5.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.Location = New System.Drawing.Point(328, 3)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(76, 16)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "木"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Silver
        Me.Label4.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(248, 3)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(76, 16)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "水"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Silver
        Me.Label3.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(168, 3)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(76, 16)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "火"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Silver
        Me.Label2.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(88, 3)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(76, 16)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "月"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label1.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(76, 16)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "日"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        '
        'CheckBox1
        '
        Me.CheckBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox1.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CheckBox1.Location = New System.Drawing.Point(867, 867)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(102, 19)
        Me.CheckBox1.TabIndex = 1
        Me.CheckBox1.Text = "気温を表示する"
        Me.ToolTip1.SetToolTip(Me.CheckBox1, "チェックするとグラフ上に気温を描画する")
        Me.CheckBox1.UseVisualStyleBackColor = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.Location = New System.Drawing.Point(626, 4)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(61, 24)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "Label8"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Location = New System.Drawing.Point(586, 27)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(570, 458)
        Me.Panel1.TabIndex = 4
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.Label11)
        Me.Panel2.Controls.Add(Me.Label12)
        Me.Panel2.Controls.Add(Me.Label13)
        Me.Panel2.Controls.Add(Me.Label14)
        Me.Panel2.Controls.Add(Me.Label15)
        Me.Panel2.Controls.Add(Me.Label16)
        Me.Panel2.Location = New System.Drawing.Point(10, 27)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(570, 458)
        Me.Panel2.TabIndex = 6
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label10.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label10.Location = New System.Drawing.Point(488, 3)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(76, 16)
        Me.Label10.TabIndex = 1
        Me.Label10.Text = "土"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Silver
        Me.Label11.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label11.Location = New System.Drawing.Point(168, 3)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(76, 16)
        Me.Label11.TabIndex = 1
        Me.Label11.Text = "火"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Silver
        Me.Label12.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label12.Location = New System.Drawing.Point(248, 3)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(76, 16)
        Me.Label12.TabIndex = 1
        Me.Label12.Text = "水"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Silver
        Me.Label13.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label13.Location = New System.Drawing.Point(88, 3)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(76, 16)
        Me.Label13.TabIndex = 1
        Me.Label13.Text = "月"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.Silver
        Me.Label14.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label14.Location = New System.Drawing.Point(328, 3)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(76, 16)
        Me.Label14.TabIndex = 1
        Me.Label14.Text = "木"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label15.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label15.Location = New System.Drawing.Point(8, 3)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(76, 16)
        Me.Label15.TabIndex = 1
        Me.Label15.Text = "日"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.Silver
        Me.Label16.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label16.Location = New System.Drawing.Point(408, 3)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(76, 16)
        Me.Label16.TabIndex = 1
        Me.Label16.Text = "金"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label9.Location = New System.Drawing.Point(31, 4)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(61, 24)
        Me.Label9.TabIndex = 7
        Me.Label9.Text = "Label9"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.AutoSize = False
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TsClose, Me.ToolStripSeparator1, Me.TsYYNext, Me.TsMMNext, Me.TsHome, Me.TsMMBack, Me.TsYYBack, Me.ToolStripSeparator5, Me.TsGraphType, Me.TsGraphSize, Me.TsGraphTani, Me.ToolStripSeparator2, Me.TsPrint, Me.TsExport, Me.ToolStripSeparator6, Me.TsHelp, Me.TsLabel1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 861)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1164, 30)
        Me.ToolStrip1.TabIndex = 8
        Me.ToolStrip1.Tag = "XYZ"
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'TsClose
        '
        Me.TsClose.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.TsClose.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TsClose.Image = CType(resources.GetObject("TsClose.Image"), System.Drawing.Image)
        Me.TsClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TsClose.Margin = New System.Windows.Forms.Padding(3, 1, 30, 2)
        Me.TsClose.Name = "TsClose"
        Me.TsClose.Size = New System.Drawing.Size(23, 27)
        Me.TsClose.ToolTipText = "ウィンドウを閉じる"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 30)
        '
        'TsYYNext
        '
        Me.TsYYNext.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.TsYYNext.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TsYYNext.Image = CType(resources.GetObject("TsYYNext.Image"), System.Drawing.Image)
        Me.TsYYNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TsYYNext.Margin = New System.Windows.Forms.Padding(0, 1, 3, 2)
        Me.TsYYNext.Name = "TsYYNext"
        Me.TsYYNext.Size = New System.Drawing.Size(23, 27)
        Me.TsYYNext.ToolTipText = "翌年に進む"
        '
        'TsMMNext
        '
        Me.TsMMNext.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.TsMMNext.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TsMMNext.Image = CType(resources.GetObject("TsMMNext.Image"), System.Drawing.Image)
        Me.TsMMNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TsMMNext.Margin = New System.Windows.Forms.Padding(1, 1, 1, 2)
        Me.TsMMNext.Name = "TsMMNext"
        Me.TsMMNext.Size = New System.Drawing.Size(23, 27)
        Me.TsMMNext.ToolTipText = "翌月に進む"
        '
        'TsHome
        '
        Me.TsHome.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.TsHome.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TsHome.Image = CType(resources.GetObject("TsHome.Image"), System.Drawing.Image)
        Me.TsHome.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TsHome.Name = "TsHome"
        Me.TsHome.Size = New System.Drawing.Size(23, 27)
        Me.TsHome.ToolTipText = "当日に戻る"
        '
        'TsMMBack
        '
        Me.TsMMBack.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.TsMMBack.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TsMMBack.Image = CType(resources.GetObject("TsMMBack.Image"), System.Drawing.Image)
        Me.TsMMBack.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TsMMBack.Margin = New System.Windows.Forms.Padding(1, 1, 1, 2)
        Me.TsMMBack.Name = "TsMMBack"
        Me.TsMMBack.Size = New System.Drawing.Size(23, 27)
        Me.TsMMBack.ToolTipText = "前月に戻る"
        '
        'TsYYBack
        '
        Me.TsYYBack.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.TsYYBack.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TsYYBack.Image = CType(resources.GetObject("TsYYBack.Image"), System.Drawing.Image)
        Me.TsYYBack.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TsYYBack.Margin = New System.Windows.Forms.Padding(3, 1, 0, 2)
        Me.TsYYBack.Name = "TsYYBack"
        Me.TsYYBack.Size = New System.Drawing.Size(23, 27)
        Me.TsYYBack.ToolTipText = "前年に戻る"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator5.Margin = New System.Windows.Forms.Padding(110, 0, 0, 0)
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 30)
        '
        'TsGraphType
        '
        Me.TsGraphType.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.TsGraphType.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.TsGraphType.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsLineGraph, Me.tsLineGraphMax, Me.tsLineGraphMin, Me.tsRedBarGraph, Me.tsBlueBarGraph})
        Me.TsGraphType.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TsGraphType.Image = CType(resources.GetObject("TsGraphType.Image"), System.Drawing.Image)
        Me.TsGraphType.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TsGraphType.Name = "TsGraphType"
        Me.TsGraphType.Size = New System.Drawing.Size(69, 27)
        Me.TsGraphType.Text = "グラフ種類"
        Me.TsGraphType.ToolTipText = "グラフの種類を指定する"
        '
        'tsLineGraph
        '
        Me.tsLineGraph.Font = New System.Drawing.Font("Yu Gothic UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tsLineGraph.Image = CType(resources.GetObject("tsLineGraph.Image"), System.Drawing.Image)
        Me.tsLineGraph.Name = "tsLineGraph"
        Me.tsLineGraph.Size = New System.Drawing.Size(228, 22)
        Me.tsLineGraph.Text = "折れ線グラフ（最高+最低）"
        '
        'tsLineGraphMax
        '
        Me.tsLineGraphMax.Image = CType(resources.GetObject("tsLineGraphMax.Image"), System.Drawing.Image)
        Me.tsLineGraphMax.Name = "tsLineGraphMax"
        Me.tsLineGraphMax.Size = New System.Drawing.Size(228, 22)
        Me.tsLineGraphMax.Text = "折れ線グラフ（最高気温）"
        '
        'tsLineGraphMin
        '
        Me.tsLineGraphMin.Image = CType(resources.GetObject("tsLineGraphMin.Image"), System.Drawing.Image)
        Me.tsLineGraphMin.Name = "tsLineGraphMin"
        Me.tsLineGraphMin.Size = New System.Drawing.Size(228, 22)
        Me.tsLineGraphMin.Text = "折れ線グラフ（最低気温）"
        '
        'tsRedBarGraph
        '
        Me.tsRedBarGraph.Font = New System.Drawing.Font("Yu Gothic UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tsRedBarGraph.Image = CType(resources.GetObject("tsRedBarGraph.Image"), System.Drawing.Image)
        Me.tsRedBarGraph.Name = "tsRedBarGraph"
        Me.tsRedBarGraph.Size = New System.Drawing.Size(228, 22)
        Me.tsRedBarGraph.Text = "棒グラフ（最高気温）"
        '
        'tsBlueBarGraph
        '
        Me.tsBlueBarGraph.Font = New System.Drawing.Font("Yu Gothic UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tsBlueBarGraph.Image = CType(resources.GetObject("tsBlueBarGraph.Image"), System.Drawing.Image)
        Me.tsBlueBarGraph.Name = "tsBlueBarGraph"
        Me.tsBlueBarGraph.Size = New System.Drawing.Size(228, 22)
        Me.tsBlueBarGraph.Text = "棒グラフ（最低気温）"
        '
        'TsGraphSize
        '
        Me.TsGraphSize.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.TsGraphSize.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.TsGraphSize.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsDefaultSize, Me.tsHighPart, Me.tsMiddlePart, Me.tsLowPart})
        Me.TsGraphSize.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TsGraphSize.Image = CType(resources.GetObject("TsGraphSize.Image"), System.Drawing.Image)
        Me.TsGraphSize.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TsGraphSize.Name = "TsGraphSize"
        Me.TsGraphSize.Size = New System.Drawing.Size(73, 27)
        Me.TsGraphSize.Text = "グラフサイズ"
        Me.TsGraphSize.ToolTipText = "グラフのサイズを指定する"
        '
        'tsDefaultSize
        '
        Me.tsDefaultSize.Image = CType(resources.GetObject("tsDefaultSize.Image"), System.Drawing.Image)
        Me.tsDefaultSize.Name = "tsDefaultSize"
        Me.tsDefaultSize.Size = New System.Drawing.Size(173, 22)
        Me.tsDefaultSize.Text = "デフォルトサイズ"
        '
        'tsHighPart
        '
        Me.tsHighPart.Image = CType(resources.GetObject("tsHighPart.Image"), System.Drawing.Image)
        Me.tsHighPart.Name = "tsHighPart"
        Me.tsHighPart.Size = New System.Drawing.Size(173, 22)
        Me.tsHighPart.Text = "高温部分にフォーカス"
        '
        'tsMiddlePart
        '
        Me.tsMiddlePart.Image = CType(resources.GetObject("tsMiddlePart.Image"), System.Drawing.Image)
        Me.tsMiddlePart.Name = "tsMiddlePart"
        Me.tsMiddlePart.Size = New System.Drawing.Size(173, 22)
        Me.tsMiddlePart.Text = "中間部分にフォーカス"
        '
        'tsLowPart
        '
        Me.tsLowPart.Image = CType(resources.GetObject("tsLowPart.Image"), System.Drawing.Image)
        Me.tsLowPart.Name = "tsLowPart"
        Me.tsLowPart.Size = New System.Drawing.Size(173, 22)
        Me.tsLowPart.Text = "低温部分にフォーカス"
        '
        'TsGraphTani
        '
        Me.TsGraphTani.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.TsGraphTani.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.TsGraphTani.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TsDay, Me.TsWeek})
        Me.TsGraphTani.Image = CType(resources.GetObject("TsGraphTani.Image"), System.Drawing.Image)
        Me.TsGraphTani.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TsGraphTani.Name = "TsGraphTani"
        Me.TsGraphTani.Size = New System.Drawing.Size(69, 27)
        Me.TsGraphTani.Text = "グラフ単位"
        '
        'TsDay
        '
        Me.TsDay.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.TsDay.Name = "TsDay"
        Me.TsDay.Size = New System.Drawing.Size(110, 22)
        Me.TsDay.Text = "日単位"
        '
        'TsWeek
        '
        Me.TsWeek.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.TsWeek.Name = "TsWeek"
        Me.TsWeek.Size = New System.Drawing.Size(110, 22)
        Me.TsWeek.Text = "週平均"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 30)
        '
        'TsPrint
        '
        Me.TsPrint.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.TsPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TsPrint.Image = CType(resources.GetObject("TsPrint.Image"), System.Drawing.Image)
        Me.TsPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TsPrint.Margin = New System.Windows.Forms.Padding(1, 1, 3, 2)
        Me.TsPrint.Name = "TsPrint"
        Me.TsPrint.Size = New System.Drawing.Size(23, 27)
        Me.TsPrint.ToolTipText = "ブレビューウィンドウを開く"
        '
        'TsExport
        '
        Me.TsExport.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.TsExport.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TsExport.Image = CType(resources.GetObject("TsExport.Image"), System.Drawing.Image)
        Me.TsExport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TsExport.Margin = New System.Windows.Forms.Padding(3, 1, 1, 2)
        Me.TsExport.Name = "TsExport"
        Me.TsExport.Size = New System.Drawing.Size(23, 27)
        Me.TsExport.ToolTipText = "気温データをエクスポートする"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 30)
        '
        'TsHelp
        '
        Me.TsHelp.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.TsHelp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TsHelp.Image = CType(resources.GetObject("TsHelp.Image"), System.Drawing.Image)
        Me.TsHelp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TsHelp.Margin = New System.Windows.Forms.Padding(1, 1, 3, 2)
        Me.TsHelp.Name = "TsHelp"
        Me.TsHelp.Size = New System.Drawing.Size(23, 27)
        Me.TsHelp.ToolTipText = "操作説明書を開く"
        '
        'TsLabel1
        '
        Me.TsLabel1.Margin = New System.Windows.Forms.Padding(10, 1, 0, 2)
        Me.TsLabel1.Name = "TsLabel1"
        Me.TsLabel1.Size = New System.Drawing.Size(317, 27)
        Me.TsLabel1.Text = "[Esc]閉じる [←]前月 [→]翌月 [↓]前年 [↑]翌年 [Home]今月"
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.Visible = False
        '
        'Panel4
        '
        Me.Panel4.AutoScroll = True
        Me.Panel4.BackColor = System.Drawing.SystemColors.Control
        Me.Panel4.Controls.Add(Me.Button1)
        Me.Panel4.Location = New System.Drawing.Point(54, 509)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(1059, 338)
        Me.Panel4.TabIndex = 10
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(1025, 5)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(20, 4)
        Me.Button1.TabIndex = 0
        Me.Button1.UseVisualStyleBackColor = True
        '
        'BasePanel
        '
        Me.BasePanel.BackColor = System.Drawing.Color.Transparent
        Me.BasePanel.Controls.Add(Me.Panel6)
        Me.BasePanel.Controls.Add(Me.Panel5)
        Me.BasePanel.Controls.Add(Me.Panel3)
        Me.BasePanel.Controls.Add(Me.Label9)
        Me.BasePanel.Controls.Add(Me.Panel4)
        Me.BasePanel.Controls.Add(Me.Panel2)
        Me.BasePanel.Controls.Add(Me.Label8)
        Me.BasePanel.Controls.Add(Me.Panel1)
        Me.BasePanel.Location = New System.Drawing.Point(0, 0)
        Me.BasePanel.MinimumSize = New System.Drawing.Size(300, 300)
        Me.BasePanel.Name = "BasePanel"
        Me.BasePanel.Size = New System.Drawing.Size(1164, 857)
        Me.BasePanel.TabIndex = 11
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.SystemColors.Control
        Me.Panel6.Controls.Add(Me.Label18)
        Me.Panel6.Controls.Add(Me.Label17)
        Me.Panel6.Location = New System.Drawing.Point(15, 489)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(1137, 20)
        Me.Panel6.TabIndex = 13
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label18.Location = New System.Drawing.Point(608, 6)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(53, 18)
        Me.Label18.TabIndex = 2
        Me.Label18.Text = "Label18"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17.Location = New System.Drawing.Point(372, 6)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(53, 18)
        Me.Label17.TabIndex = 1
        Me.Label17.Text = "Label17"
        '
        'Panel5
        '
        Me.Panel5.Location = New System.Drawing.Point(1113, 509)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(40, 338)
        Me.Panel5.TabIndex = 12
        '
        'Panel3
        '
        Me.Panel3.Location = New System.Drawing.Point(14, 509)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(40, 338)
        Me.Panel3.TabIndex = 11
        '
        'Timer1
        '
        '
        'frmWeatherView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(1164, 891)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.BasePanel)
        Me.Controls.Add(Me.ToolStrip1)
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(400, 400)
        Me.Name = "frmWeatherView"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "お天気ビューア"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.BasePanel.ResumeLayout(False)
        Me.BasePanel.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label7 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents Label8 As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Label10 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents TsClose As ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents TsYYNext As ToolStripButton
    Friend WithEvents TsYYBack As ToolStripButton
    Friend WithEvents TsMMNext As ToolStripButton
    Friend WithEvents TsMMBack As ToolStripButton
    Friend WithEvents TsLabel1 As ToolStripLabel
    Friend WithEvents TsHome As ToolStripButton
    Friend WithEvents TsPrint As ToolStripButton
    Friend WithEvents PrintDocument1 As Printing.PrintDocument
    Friend WithEvents PrintPreviewDialog1 As PrintPreviewDialog
    Friend WithEvents PageSetupDialog1 As PageSetupDialog
    Friend WithEvents Panel4 As Panel
    Friend WithEvents ToolStripSeparator5 As ToolStripSeparator
    Friend WithEvents TsExport As ToolStripButton
    Public WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents BasePanel As Panel
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents TsGraphType As ToolStripDropDownButton
    Friend WithEvents tsLineGraph As ToolStripMenuItem
    Friend WithEvents tsRedBarGraph As ToolStripMenuItem
    Friend WithEvents tsBlueBarGraph As ToolStripMenuItem
    Friend WithEvents TsGraphSize As ToolStripDropDownButton
    Friend WithEvents tsDefaultSize As ToolStripMenuItem
    Friend WithEvents tsHighPart As ToolStripMenuItem
    Friend WithEvents tsLowPart As ToolStripMenuItem
    Friend WithEvents tsMiddlePart As ToolStripMenuItem
    Friend WithEvents tsLineGraphMax As ToolStripMenuItem
    Friend WithEvents tsLineGraphMin As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As ToolStripSeparator
    Friend WithEvents TsHelp As ToolStripButton
    Friend WithEvents Timer1 As Timer
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Panel5 As Panel
    Friend WithEvents Button1 As Button
    Friend WithEvents TsGraphTani As ToolStripDropDownButton
    Friend WithEvents TsDay As ToolStripMenuItem
    Friend WithEvents TsWeek As ToolStripMenuItem
    Friend WithEvents Label17 As Label
    Friend WithEvents Panel6 As Panel
    Friend WithEvents Label18 As Label
    Friend WithEvents CheckBox1 As CheckBox
End Class
End Namespace
