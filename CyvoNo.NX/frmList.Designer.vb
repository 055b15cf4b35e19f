Namespace CyvoNo.NX
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmList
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmList))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tsExit = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsDispM3 = New System.Windows.Forms.ToolStripButton()
        Me.tsDispY3 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsNextY = New System.Windows.Forms.ToolStripButton()
        Me.tsNextM = New System.Windows.Forms.ToolStripButton()
        Me.tsToday = New System.Windows.Forms.ToolStripButton()
        Me.tsBackM = New System.Windows.Forms.ToolStripButton()
        Me.tsBackY = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsJump = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsDown = New System.Windows.Forms.ToolStripButton()
        Me.tsUp = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.TsExport = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsTool = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsHelp = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDown2 = New System.Windows.Forms.NumericUpDown()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.AutoSize = False
        Me.ToolStrip1.CanOverflow = False
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsExit, Me.ToolStripSeparator1, Me.tsDispM3, Me.tsDispY3, Me.ToolStripSeparator2, Me.tsNextY, Me.tsNextM, Me.tsToday, Me.tsBackM, Me.tsBackY, Me.ToolStripSeparator7, Me.tsJump, Me.ToolStripSeparator3, Me.tsDown, Me.tsUp, Me.ToolStripSeparator4, Me.TsExport, Me.ToolStripSeparator6, Me.tsTool, Me.ToolStripSeparator5, Me.tsHelp, Me.ToolStripLabel1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 439)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Padding = New System.Windows.Forms.Padding(0, 10, 0, 10)
        Me.ToolStrip1.Size = New System.Drawing.Size(928, 36)
        Me.ToolStrip1.TabIndex = 70
        '
        'tsExit
        '
        Me.tsExit.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsExit.AutoSize = False
        Me.tsExit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsExit.Image = CType(resources.GetObject("tsExit.Image"), System.Drawing.Image)
        Me.tsExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsExit.Margin = New System.Windows.Forms.Padding(0, 1, 50, 2)
        Me.tsExit.Name = "tsExit"
        Me.tsExit.Size = New System.Drawing.Size(23, 23)
        Me.tsExit.ToolTipText = "ウィンドウを閉じる"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator1.AutoSize = False
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 23)
        '
        'tsDispM3
        '
        Me.tsDispM3.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsDispM3.AutoSize = False
        Me.tsDispM3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsDispM3.Image = CType(resources.GetObject("tsDispM3.Image"), System.Drawing.Image)
        Me.tsDispM3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsDispM3.Name = "tsDispM3"
        Me.tsDispM3.Size = New System.Drawing.Size(23, 23)
        Me.tsDispM3.ToolTipText = "3か月分を表示する"
        '
        'tsDispY3
        '
        Me.tsDispY3.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsDispY3.AutoSize = False
        Me.tsDispY3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsDispY3.Image = CType(resources.GetObject("tsDispY3.Image"), System.Drawing.Image)
        Me.tsDispY3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsDispY3.Name = "tsDispY3"
        Me.tsDispY3.Size = New System.Drawing.Size(23, 23)
        Me.tsDispY3.ToolTipText = "3年分を表示する"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator2.AutoSize = False
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 23)
        '
        'tsNextY
        '
        Me.tsNextY.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsNextY.AutoSize = False
        Me.tsNextY.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsNextY.Image = CType(resources.GetObject("tsNextY.Image"), System.Drawing.Image)
        Me.tsNextY.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsNextY.Name = "tsNextY"
        Me.tsNextY.Size = New System.Drawing.Size(23, 23)
        Me.tsNextY.ToolTipText = "翌年へ進む"
        '
        'tsNextM
        '
        Me.tsNextM.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsNextM.AutoSize = False
        Me.tsNextM.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsNextM.Image = CType(resources.GetObject("tsNextM.Image"), System.Drawing.Image)
        Me.tsNextM.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsNextM.Name = "tsNextM"
        Me.tsNextM.Size = New System.Drawing.Size(23, 23)
        Me.tsNextM.ToolTipText = "翌月へ進む"
        '
        'tsToday
        '
        Me.tsToday.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsToday.AutoSize = False
        Me.tsToday.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsToday.Image = CType(resources.GetObject("tsToday.Image"), System.Drawing.Image)
        Me.tsToday.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsToday.Name = "tsToday"
        Me.tsToday.Size = New System.Drawing.Size(23, 23)
        Me.tsToday.ToolTipText = "当月へ戻る"
        '
        'tsBackM
        '
        Me.tsBackM.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsBackM.AutoSize = False
        Me.tsBackM.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsBackM.Image = CType(resources.GetObject("tsBackM.Image"), System.Drawing.Image)
        Me.tsBackM.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsBackM.Name = "tsBackM"
        Me.tsBackM.Size = New System.Drawing.Size(23, 23)
        Me.tsBackM.ToolTipText = "前月へ戻る"
        '
        'tsBackY
        '
        Me.tsBackY.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsBackY.AutoSize = False
        Me.tsBackY.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsBackY.Image = CType(resources.GetObject("tsBackY.Image"), System.Drawing.Image)
        Me.tsBackY.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsBackY.Name = "tsBackY"
        Me.tsBackY.Size = New System.Drawing.Size(23, 23)
        Me.tsBackY.ToolTipText = "前年へ戻る"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator7.AutoSize = False
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 23)
        '
        'tsJump
        '
        Me.tsJump.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsJump.AutoSize = False
        Me.tsJump.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsJump.Image = CType(resources.GetObject("tsJump.Image"), System.Drawing.Image)
        Me.tsJump.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsJump.Margin = New System.Windows.Forms.Padding(100, 1, 0, 2)
        Me.tsJump.Name = "tsJump"
        Me.tsJump.Size = New System.Drawing.Size(23, 23)
        Me.tsJump.ToolTipText = "指定した年月へ進む"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator3.AutoSize = False
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 23)
        '
        'tsDown
        '
        Me.tsDown.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsDown.AutoSize = False
        Me.tsDown.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsDown.Image = CType(resources.GetObject("tsDown.Image"), System.Drawing.Image)
        Me.tsDown.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsDown.Name = "tsDown"
        Me.tsDown.Size = New System.Drawing.Size(23, 23)
        Me.tsDown.ToolTipText = "最後尾から表示る"
        '
        'tsUp
        '
        Me.tsUp.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsUp.AutoSize = False
        Me.tsUp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsUp.Image = CType(resources.GetObject("tsUp.Image"), System.Drawing.Image)
        Me.tsUp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsUp.Name = "tsUp"
        Me.tsUp.Size = New System.Drawing.Size(23, 23)
        Me.tsUp.ToolTipText = "先頭から表示する"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator4.AutoSize = False
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 23)
        '
        'TsExport
        '
        Me.TsExport.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.TsExport.AutoSize = False
        Me.TsExport.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TsExport.Image = CType(resources.GetObject("TsExport.Image"), System.Drawing.Image)
        Me.TsExport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TsExport.Name = "TsExport"
        Me.TsExport.Size = New System.Drawing.Size(23, 23)
        Me.TsExport.ToolTipText = "データをエクスポートする"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator6.AutoSize = False
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 23)
        '
        'tsTool
        '
        Me.tsTool.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsTool.AutoSize = False
        Me.tsTool.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsTool.Image = CType(resources.GetObject("tsTool.Image"), System.Drawing.Image)
        Me.tsTool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsTool.Name = "tsTool"
        Me.tsTool.Size = New System.Drawing.Size(23, 23)
        Me.tsTool.ToolTipText = "環境設定ダイアログを開く"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator5.AutoSize = False
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 23)
        '
        'tsHelp
        '
        Me.tsHelp.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsHelp.AutoSize = False
        Me.tsHelp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsHelp.Image = CType(resources.GetObject("tsHelp.Image"), System.Drawing.Image)
        Me.tsHelp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsHelp.Margin = New System.Windows.Forms.Padding(0, 1, 5, 2)
        Me.tsHelp.Name = "tsHelp"
        Me.tsHelp.Size = New System.Drawing.Size(23, 23)
        Me.tsHelp.ToolTipText = "操作説明書を開く"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Margin = New System.Windows.Forms.Padding(30, 1, 0, 2)
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(317, 13)
        Me.ToolStripLabel1.Text = "[Esc]閉じる [←]前月 [→]翌月 [↓]前年 [↑]翌年 [Home]当月"
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NumericUpDown1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.NumericUpDown1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumericUpDown1.Location = New System.Drawing.Point(560, 447)
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {2100, 0, 0, 0})
        Me.NumericUpDown1.Minimum = New Decimal(New Integer() {1900, 0, 0, 0})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(52, 18)
        Me.NumericUpDown1.TabIndex = 71
        Me.NumericUpDown1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.NumericUpDown1, "表示する年月を指定する")
        Me.NumericUpDown1.Value = New Decimal(New Integer() {1900, 0, 0, 0})
        '
        'NumericUpDown2
        '
        Me.NumericUpDown2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NumericUpDown2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.NumericUpDown2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumericUpDown2.Location = New System.Drawing.Point(614, 447)
        Me.NumericUpDown2.Maximum = New Decimal(New Integer() {12, 0, 0, 0})
        Me.NumericUpDown2.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown2.Name = "NumericUpDown2"
        Me.NumericUpDown2.Size = New System.Drawing.Size(36, 18)
        Me.NumericUpDown2.TabIndex = 72
        Me.NumericUpDown2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.NumericUpDown2, "表示する年月を指定する")
        Me.NumericUpDown2.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'DataGridView1
        '
        Me.DataGridView1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.DataGridView1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Location = New System.Drawing.Point(8, 8)
        Me.DataGridView1.Name = "DataGridView1"
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial Narrow", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.RowHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridView1.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridView1.RowTemplate.Height = 21
        Me.DataGridView1.Size = New System.Drawing.Size(910, 420)
        Me.DataGridView1.TabIndex = 73
        '
        'frmList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(928, 475)
        Me.Controls.Add(Me.NumericUpDown2)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.NumericUpDown1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.Name = "frmList"
        Me.Text = "気象状況のリスト"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tsJump As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsTool As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsUp As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsDown As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsToday As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsBackY As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsNextY As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsBackM As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsNextM As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsDispY3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsDispM3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents TsExport As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsHelp As System.Windows.Forms.ToolStripButton
End Class
End Namespace
