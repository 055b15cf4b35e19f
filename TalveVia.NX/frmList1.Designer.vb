Namespace TalveVia.NX
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmList1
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmList1))
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tsExit = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsRowDel = New System.Windows.Forms.ToolStripButton()
        Me.tsRowAdd = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsBackYY = New System.Windows.Forms.ToolStripButton()
        Me.tsBackMM = New System.Windows.Forms.ToolStripButton()
        Me.tsBackDD = New System.Windows.Forms.ToolStripButton()
        Me.tsToday = New System.Windows.Forms.ToolStripButton()
        Me.tsNextDD = New System.Windows.Forms.ToolStripButton()
        Me.tsNextMM = New System.Windows.Forms.ToolStripButton()
        Me.tsNextYY = New System.Windows.Forms.ToolStripButton()
        Me.tsComboBox1 = New System.Windows.Forms.ToolStripComboBox()
        Me.tsComboBox2 = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsHtml = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsPrint = New System.Windows.Forms.ToolStripButton()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.Column0 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ssLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ssLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolStrip1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.AutoSize = False
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsExit, Me.ToolStripSeparator1, Me.tsRowDel, Me.tsRowAdd, Me.ToolStripSeparator2, Me.tsBackYY, Me.tsBackMM, Me.tsBackDD, Me.tsToday, Me.tsNextDD, Me.tsNextMM, Me.tsNextYY, Me.tsComboBox1, Me.tsComboBox2, Me.ToolStripSeparator3, Me.tsHtml, Me.ToolStripSeparator4, Me.tsPrint})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.ToolStrip1.Size = New System.Drawing.Size(821, 28)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tsExit
        '
        Me.tsExit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsExit.Image = CType(resources.GetObject("tsExit.Image"), System.Drawing.Image)
        Me.tsExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsExit.Name = "tsExit"
        Me.tsExit.Size = New System.Drawing.Size(23, 25)
        Me.tsExit.ToolTipText = "ウィンドウを閉じる"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 28)
        '
        'tsRowDel
        '
        Me.tsRowDel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsRowDel.Image = CType(resources.GetObject("tsRowDel.Image"), System.Drawing.Image)
        Me.tsRowDel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsRowDel.Name = "tsRowDel"
        Me.tsRowDel.Size = New System.Drawing.Size(23, 25)
        Me.tsRowDel.ToolTipText = "列数を一つ減らす"
        '
        'tsRowAdd
        '
        Me.tsRowAdd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsRowAdd.Image = CType(resources.GetObject("tsRowAdd.Image"), System.Drawing.Image)
        Me.tsRowAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsRowAdd.Name = "tsRowAdd"
        Me.tsRowAdd.Size = New System.Drawing.Size(23, 25)
        Me.tsRowAdd.ToolTipText = "列数を一つ増やす"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 28)
        '
        'tsBackYY
        '
        Me.tsBackYY.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsBackYY.Image = CType(resources.GetObject("tsBackYY.Image"), System.Drawing.Image)
        Me.tsBackYY.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsBackYY.Margin = New System.Windows.Forms.Padding(0, 1, 1, 2)
        Me.tsBackYY.Name = "tsBackYY"
        Me.tsBackYY.Size = New System.Drawing.Size(23, 25)
        Me.tsBackYY.ToolTipText = "前年に戻る"
        '
        'tsBackMM
        '
        Me.tsBackMM.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsBackMM.Image = CType(resources.GetObject("tsBackMM.Image"), System.Drawing.Image)
        Me.tsBackMM.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsBackMM.Margin = New System.Windows.Forms.Padding(0, 1, 1, 2)
        Me.tsBackMM.Name = "tsBackMM"
        Me.tsBackMM.Size = New System.Drawing.Size(23, 25)
        Me.tsBackMM.ToolTipText = "前月に戻る"
        '
        'tsBackDD
        '
        Me.tsBackDD.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsBackDD.Image = CType(resources.GetObject("tsBackDD.Image"), System.Drawing.Image)
        Me.tsBackDD.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsBackDD.Margin = New System.Windows.Forms.Padding(0, 1, 1, 2)
        Me.tsBackDD.Name = "tsBackDD"
        Me.tsBackDD.Size = New System.Drawing.Size(23, 25)
        Me.tsBackDD.ToolTipText = "前日に戻る"
        '
        'tsToday
        '
        Me.tsToday.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsToday.Image = CType(resources.GetObject("tsToday.Image"), System.Drawing.Image)
        Me.tsToday.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsToday.Margin = New System.Windows.Forms.Padding(0, 1, 1, 2)
        Me.tsToday.Name = "tsToday"
        Me.tsToday.Size = New System.Drawing.Size(23, 25)
        Me.tsToday.ToolTipText = "当日に戻る"
        '
        'tsNextDD
        '
        Me.tsNextDD.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsNextDD.Image = CType(resources.GetObject("tsNextDD.Image"), System.Drawing.Image)
        Me.tsNextDD.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsNextDD.Margin = New System.Windows.Forms.Padding(0, 1, 1, 2)
        Me.tsNextDD.Name = "tsNextDD"
        Me.tsNextDD.Size = New System.Drawing.Size(23, 25)
        Me.tsNextDD.ToolTipText = "翌日に進む"
        '
        'tsNextMM
        '
        Me.tsNextMM.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsNextMM.Image = CType(resources.GetObject("tsNextMM.Image"), System.Drawing.Image)
        Me.tsNextMM.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsNextMM.Margin = New System.Windows.Forms.Padding(0, 1, 1, 2)
        Me.tsNextMM.Name = "tsNextMM"
        Me.tsNextMM.Size = New System.Drawing.Size(23, 25)
        Me.tsNextMM.ToolTipText = "翌月に進む"
        '
        'tsNextYY
        '
        Me.tsNextYY.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsNextYY.Image = CType(resources.GetObject("tsNextYY.Image"), System.Drawing.Image)
        Me.tsNextYY.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsNextYY.Margin = New System.Windows.Forms.Padding(0, 1, 1, 2)
        Me.tsNextYY.Name = "tsNextYY"
        Me.tsNextYY.Size = New System.Drawing.Size(23, 25)
        Me.tsNextYY.ToolTipText = "翌年に進む"
        '
        'tsComboBox1
        '
        Me.tsComboBox1.AutoSize = False
        Me.tsComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.tsComboBox1.Font = New System.Drawing.Font("Yu Gothic UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tsComboBox1.Name = "tsComboBox1"
        Me.tsComboBox1.Size = New System.Drawing.Size(80, 25)
        Me.tsComboBox1.ToolTipText = "集計単位を選択する"
        '
        'tsComboBox2
        '
        Me.tsComboBox2.AutoSize = False
        Me.tsComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.tsComboBox2.Font = New System.Drawing.Font("Yu Gothic UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tsComboBox2.Name = "tsComboBox2"
        Me.tsComboBox2.Size = New System.Drawing.Size(130, 25)
        Me.tsComboBox2.ToolTipText = "入出金理由の表示要否を選択する"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 28)
        '
        'tsHtml
        '
        Me.tsHtml.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsHtml.Image = CType(resources.GetObject("tsHtml.Image"), System.Drawing.Image)
        Me.tsHtml.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsHtml.Name = "tsHtml"
        Me.tsHtml.Size = New System.Drawing.Size(23, 25)
        Me.tsHtml.ToolTipText = "Ｗｅbで表示する"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 28)
        '
        'tsPrint
        '
        Me.tsPrint.AutoSize = False
        Me.tsPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsPrint.Image = CType(resources.GetObject("tsPrint.Image"), System.Drawing.Image)
        Me.tsPrint.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsPrint.Name = "tsPrint"
        Me.tsPrint.Size = New System.Drawing.Size(23, 22)
        Me.tsPrint.ToolTipText = "プレビューウィンドウを開く"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(0, 28)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(821, 423)
        Me.TabControl1.TabIndex = 1
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.DataGridView1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 26)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(813, 393)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "TabPage1"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'DataGridView1
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.BottomCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column0, Me.Column1, Me.Column2})
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.RowTemplate.Height = 21
        Me.DataGridView1.Size = New System.Drawing.Size(813, 393)
        Me.DataGridView1.TabIndex = 0
        '
        'Column0
        '
        Me.Column0.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Column0.HeaderText = ""
        Me.Column0.Name = "Column0"
        Me.Column0.Width = 50
        '
        'Column1
        '
        Me.Column1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Column1.HeaderText = "分　類"
        Me.Column1.Name = "Column1"
        '
        'Column2
        '
        Me.Column2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Column2.HeaderText = "Column2"
        Me.Column2.Name = "Column2"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.BackColor = System.Drawing.Color.Transparent
        Me.StatusStrip1.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.ssLabel1, Me.ssLabel2})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 451)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(821, 22)
        Me.StatusStrip1.TabIndex = 2
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ToolStripStatusLabel1.Margin = New System.Windows.Forms.Padding(20, 0, 10, 2)
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(70, 20)
        Me.ToolStripStatusLabel1.Text = "[Esc] 閉じる"
        '
        'ssLabel1
        '
        Me.ssLabel1.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ssLabel1.Margin = New System.Windows.Forms.Padding(0, 0, 0, 2)
        Me.ssLabel1.Name = "ssLabel1"
        Me.ssLabel1.Size = New System.Drawing.Size(57, 20)
        Me.ssLabel1.Text = "ssLabel1"
        '
        'ssLabel2
        '
        Me.ssLabel2.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ssLabel2.Margin = New System.Windows.Forms.Padding(20, 0, 0, 2)
        Me.ssLabel2.Name = "ssLabel2"
        Me.ssLabel2.Size = New System.Drawing.Size(224, 20)
        Me.ssLabel2.Text = "見出しの境界をドラッグすると列幅を広がります"
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        '
        'frmList1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(821, 473)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.Name = "frmList1"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "集計表"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents tsExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsToday As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsNextDD As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsBackDD As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsNextMM As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsBackMM As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsNextYY As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsBackYY As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsComboBox1 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ssLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ssLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Column0 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tsRowDel As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsRowAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    Friend WithEvents tsComboBox2 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents tsHtml As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents tsPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
End Class
End Namespace
