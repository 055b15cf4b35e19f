Namespace TalveVia.NX
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGraph1
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために Dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGraph1))
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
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
        Me.tsComboBox4 = New System.Windows.Forms.ToolStripComboBox()
        Me.tsComboBox3 = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.TsReset = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsPrint = New System.Windows.Forms.ToolStripButton()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ssLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ssLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TreeView1
        '
        Me.TreeView1.CheckBoxes = True
        Me.TreeView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeView1.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TreeView1.Location = New System.Drawing.Point(0, 0)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.Size = New System.Drawing.Size(143, 470)
        Me.TreeView1.TabIndex = 0
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.TreeView1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.SplitContainer2)
        Me.SplitContainer1.Size = New System.Drawing.Size(919, 470)
        Me.SplitContainer1.SplitterDistance = 143
        Me.SplitContainer1.TabIndex = 2
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.Panel1)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.DataGridView1)
        Me.SplitContainer2.Size = New System.Drawing.Size(772, 470)
        Me.SplitContainer2.SplitterDistance = 356
        Me.SplitContainer2.SplitterWidth = 2
        Me.SplitContainer2.TabIndex = 126
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Gainsboro
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Panel1.Size = New System.Drawing.Size(772, 356)
        Me.Panel1.TabIndex = 125
        Me.Panel1.TabStop = True
        '
        'DataGridView1
        '
        Me.DataGridView1.CausesValidation = False
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.ColumnHeadersVisible = False
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.RowTemplate.Height = 21
        Me.DataGridView1.Size = New System.Drawing.Size(772, 112)
        Me.DataGridView1.TabIndex = 105
        '
        'ToolStrip1
        '
        Me.ToolStrip1.AutoSize = False
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsExit, Me.ToolStripSeparator1, Me.tsRowDel, Me.tsRowAdd, Me.ToolStripSeparator2, Me.tsBackYY, Me.tsBackMM, Me.tsBackDD, Me.tsToday, Me.tsNextDD, Me.tsNextMM, Me.tsNextYY, Me.tsComboBox1, Me.tsComboBox2, Me.tsComboBox4, Me.tsComboBox3, Me.ToolStripSeparator3, Me.TsReset, Me.ToolStripSeparator4, Me.tsPrint})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.ToolStrip1.Size = New System.Drawing.Size(933, 28)
        Me.ToolStrip1.TabIndex = 3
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
        Me.tsComboBox2.Size = New System.Drawing.Size(75, 25)
        Me.tsComboBox2.ToolTipText = "収入か支出を選択する"
        '
        'tsComboBox4
        '
        Me.tsComboBox4.AutoSize = False
        Me.tsComboBox4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.tsComboBox4.Font = New System.Drawing.Font("Yu Gothic UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tsComboBox4.Name = "tsComboBox4"
        Me.tsComboBox4.Size = New System.Drawing.Size(100, 25)
        Me.tsComboBox4.ToolTipText = "グラフの種類を選択する"
        '
        'tsComboBox3
        '
        Me.tsComboBox3.AutoSize = False
        Me.tsComboBox3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.tsComboBox3.Font = New System.Drawing.Font("Yu Gothic UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tsComboBox3.Name = "tsComboBox3"
        Me.tsComboBox3.Size = New System.Drawing.Size(100, 25)
        Me.tsComboBox3.ToolTipText = "折れ線グラフの場合､未入力の日を無視して線を繋ぐか否かを指定する"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Margin = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 28)
        '
        'TsReset
        '
        Me.TsReset.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TsReset.Image = CType(resources.GetObject("TsReset.Image"), System.Drawing.Image)
        Me.TsReset.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TsReset.Name = "TsReset"
        Me.TsReset.Size = New System.Drawing.Size(23, 25)
        Me.TsReset.ToolTipText = "選択した分類をリセットする"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 28)
        '
        'tsPrint
        '
        Me.tsPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsPrint.Image = CType(resources.GetObject("tsPrint.Image"), System.Drawing.Image)
        Me.tsPrint.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsPrint.Name = "tsPrint"
        Me.tsPrint.Size = New System.Drawing.Size(23, 25)
        Me.tsPrint.ToolTipText = "プレビューウィンドウを開く"
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.SplitContainer1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 26)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(925, 476)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "TabPage1"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(0, 28)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(933, 506)
        Me.TabControl1.TabIndex = 4
        '
        'StatusStrip1
        '
        Me.StatusStrip1.BackColor = System.Drawing.Color.Transparent
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.ssLabel1, Me.ssLabel2})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 534)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(933, 22)
        Me.StatusStrip1.TabIndex = 5
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ToolStripStatusLabel1.Margin = New System.Windows.Forms.Padding(20, 0, 10, 2)
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(77, 20)
        Me.ToolStripStatusLabel1.Text = "[Esc] 閉じる"
        '
        'ssLabel1
        '
        Me.ssLabel1.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ssLabel1.Margin = New System.Windows.Forms.Padding(0, 0, 0, 2)
        Me.ssLabel1.Name = "ssLabel1"
        Me.ssLabel1.Size = New System.Drawing.Size(62, 20)
        Me.ssLabel1.Text = "ssLabel1"
        '
        'ssLabel2
        '
        Me.ssLabel2.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ssLabel2.Margin = New System.Windows.Forms.Padding(20, 0, 0, 2)
        Me.ssLabel2.Name = "ssLabel2"
        Me.ssLabel2.Size = New System.Drawing.Size(62, 20)
        Me.ssLabel2.Text = "ssLabel2"
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        '
        'frmGraph1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(933, 556)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.Name = "frmGraph1"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "集計グラフ"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tsExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents tsRowDel As ToolStripButton
    Friend WithEvents tsRowAdd As ToolStripButton
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents tsBackDD As ToolStripButton
    Friend WithEvents tsNextDD As ToolStripButton
    Friend WithEvents tsBackMM As ToolStripButton
    Friend WithEvents tsNextMM As ToolStripButton
    Friend WithEvents tsBackYY As ToolStripButton
    Friend WithEvents tsNextYY As ToolStripButton
    Friend WithEvents tsToday As ToolStripButton
    Friend WithEvents tsComboBox1 As ToolStripComboBox
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents ssLabel1 As ToolStripStatusLabel
    Friend WithEvents ssLabel2 As ToolStripStatusLabel
    Public WithEvents Panel1 As Panel
    Friend WithEvents DataGridView1 As DataGridView
    Friend WithEvents SplitContainer2 As SplitContainer
    Friend WithEvents tsComboBox2 As ToolStripComboBox
    Friend WithEvents tsComboBox3 As ToolStripComboBox
    Friend WithEvents tsComboBox4 As ToolStripComboBox
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents tsPrint As ToolStripButton
    Friend WithEvents ToolStripStatusLabel1 As ToolStripStatusLabel
    Friend WithEvents TsReset As ToolStripButton
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
End Class
End Namespace
