Namespace TelveVex.NX
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHealthImport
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHealthImport))
        Me.Frame3 = New System.Windows.Forms.GroupBox()
        Me.FileSelBtn = New System.Windows.Forms.Button()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.doImportBtn = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.CheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AllRowSelBtn = New System.Windows.Forms.Button()
        Me.RowSelClearBtn = New System.Windows.Forms.Button()
        Me.ColSelClearBtn = New System.Windows.Forms.Button()
        Me.CloseBtn = New System.Windows.Forms.Button()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripComboBox1 = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripComboBox2 = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripComboBox3 = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripComboBox4 = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripComboBox5 = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripComboBox6 = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripComboBox7 = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripComboBox8 = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripComboBox9 = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripComboBox10 = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripComboBox11 = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripComboBox12 = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripComboBox13 = New System.Windows.Forms.ToolStripComboBox()
        Me.UpdateBtn = New System.Windows.Forms.Button()
        Me.AllClearBtn = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Frame3.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Frame3
        '
        Me.Frame3.BackColor = System.Drawing.Color.Transparent
        Me.Frame3.Controls.Add(Me.FileSelBtn)
        Me.Frame3.Controls.Add(Me.TextBox1)
        Me.Frame3.Controls.Add(Me.doImportBtn)
        Me.Frame3.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame3.Location = New System.Drawing.Point(20, 12)
        Me.Frame3.Name = "Frame3"
        Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame3.Size = New System.Drawing.Size(659, 64)
        Me.Frame3.TabIndex = 47
        Me.Frame3.TabStop = False
        Me.Frame3.Text = "取り込み元ファイル"
        '
        'FileSelBtn
        '
        Me.FileSelBtn.BackColor = System.Drawing.SystemColors.Control
        Me.FileSelBtn.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FileSelBtn.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FileSelBtn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FileSelBtn.Location = New System.Drawing.Point(448, 26)
        Me.FileSelBtn.Name = "FileSelBtn"
        Me.FileSelBtn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FileSelBtn.Size = New System.Drawing.Size(45, 25)
        Me.FileSelBtn.TabIndex = 47
        Me.FileSelBtn.Text = "参照"
        Me.FileSelBtn.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.FileSelBtn.UseVisualStyleBackColor = False
        '
        'TextBox1
        '
        Me.TextBox1.AcceptsReturn = True
        Me.TextBox1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TextBox1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBox1.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBox1.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBox1.Location = New System.Drawing.Point(20, 26)
        Me.TextBox1.MaxLength = 0
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox1.Size = New System.Drawing.Size(428, 25)
        Me.TextBox1.TabIndex = 48
        '
        'doImportBtn
        '
        Me.doImportBtn.Cursor = System.Windows.Forms.Cursors.Hand
        Me.doImportBtn.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.doImportBtn.Image = CType(resources.GetObject("doImportBtn.Image"), System.Drawing.Image)
        Me.doImportBtn.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.doImportBtn.Location = New System.Drawing.Point(509, 26)
        Me.doImportBtn.Name = "doImportBtn"
        Me.doImportBtn.Size = New System.Drawing.Size(123, 25)
        Me.doImportBtn.TabIndex = 49
        Me.doImportBtn.Text = "取り込み"
        Me.doImportBtn.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.doImportBtn.UseVisualStyleBackColor = True
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        '
        'DataGridView1
        '
        Me.DataGridView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView1.ColumnHeadersHeight = 24
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView1.ColumnHeadersVisible = False
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CheckBoxColumn, Me.Column1, Me.Column2, Me.Column3, Me.Column4, Me.Column5, Me.Column6, Me.Column7, Me.Column8, Me.Column9, Me.Column10, Me.Column11, Me.Column12, Me.Column13})
        Me.DataGridView1.Location = New System.Drawing.Point(20, 117)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.RowTemplate.Height = 21
        Me.DataGridView1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DataGridView1.Size = New System.Drawing.Size(952, 419)
        Me.DataGridView1.TabIndex = 48
        '
        'CheckBoxColumn
        '
        Me.CheckBoxColumn.FalseValue = "0"
        Me.CheckBoxColumn.HeaderText = "Column14"
        Me.CheckBoxColumn.Name = "CheckBoxColumn"
        Me.CheckBoxColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.CheckBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.CheckBoxColumn.TrueValue = "1"
        Me.CheckBoxColumn.Width = 30
        '
        'Column1
        '
        Me.Column1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Column1.FillWeight = 10.0!
        Me.Column1.HeaderText = "Column1"
        Me.Column1.Name = "Column1"
        '
        'Column2
        '
        Me.Column2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Column2.FillWeight = 10.0!
        Me.Column2.HeaderText = "Column2"
        Me.Column2.Name = "Column2"
        '
        'Column3
        '
        Me.Column3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Column3.FillWeight = 10.0!
        Me.Column3.HeaderText = "Column3"
        Me.Column3.Name = "Column3"
        '
        'Column4
        '
        Me.Column4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Column4.FillWeight = 10.0!
        Me.Column4.HeaderText = "Column4"
        Me.Column4.Name = "Column4"
        '
        'Column5
        '
        Me.Column5.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Column5.FillWeight = 10.0!
        Me.Column5.HeaderText = "Column5"
        Me.Column5.Name = "Column5"
        '
        'Column6
        '
        Me.Column6.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Column6.FillWeight = 10.0!
        Me.Column6.HeaderText = "Column6"
        Me.Column6.Name = "Column6"
        '
        'Column7
        '
        Me.Column7.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Column7.FillWeight = 10.0!
        Me.Column7.HeaderText = "Column7"
        Me.Column7.Name = "Column7"
        '
        'Column8
        '
        Me.Column8.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Column8.FillWeight = 10.0!
        Me.Column8.HeaderText = "Column8"
        Me.Column8.Name = "Column8"
        '
        'Column9
        '
        Me.Column9.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Column9.FillWeight = 10.0!
        Me.Column9.HeaderText = "Column9"
        Me.Column9.Name = "Column9"
        '
        'Column10
        '
        Me.Column10.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Column10.FillWeight = 10.0!
        Me.Column10.HeaderText = "Column10"
        Me.Column10.Name = "Column10"
        '
        'Column11
        '
        Me.Column11.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Column11.FillWeight = 10.0!
        Me.Column11.HeaderText = "Column11"
        Me.Column11.Name = "Column11"
        '
        'Column12
        '
        Me.Column12.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Column12.FillWeight = 10.0!
        Me.Column12.HeaderText = "Column12"
        Me.Column12.Name = "Column12"
        '
        'Column13
        '
        Me.Column13.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Column13.FillWeight = 10.0!
        Me.Column13.HeaderText = "Column13"
        Me.Column13.Name = "Column13"
        '
        'AllRowSelBtn
        '
        Me.AllRowSelBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.AllRowSelBtn.Cursor = System.Windows.Forms.Cursors.Hand
        Me.AllRowSelBtn.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.AllRowSelBtn.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.AllRowSelBtn.Location = New System.Drawing.Point(20, 547)
        Me.AllRowSelBtn.Name = "AllRowSelBtn"
        Me.AllRowSelBtn.Size = New System.Drawing.Size(152, 26)
        Me.AllRowSelBtn.TabIndex = 49
        Me.AllRowSelBtn.Text = "全ての行を選択"
        Me.AllRowSelBtn.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.AllRowSelBtn.UseVisualStyleBackColor = True
        '
        'RowSelClearBtn
        '
        Me.RowSelClearBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.RowSelClearBtn.Cursor = System.Windows.Forms.Cursors.Hand
        Me.RowSelClearBtn.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RowSelClearBtn.Image = CType(resources.GetObject("RowSelClearBtn.Image"), System.Drawing.Image)
        Me.RowSelClearBtn.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RowSelClearBtn.Location = New System.Drawing.Point(174, 547)
        Me.RowSelClearBtn.Name = "RowSelClearBtn"
        Me.RowSelClearBtn.Size = New System.Drawing.Size(152, 26)
        Me.RowSelClearBtn.TabIndex = 49
        Me.RowSelClearBtn.Text = "全ての行の選択解除"
        Me.RowSelClearBtn.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.RowSelClearBtn.UseVisualStyleBackColor = True
        '
        'ColSelClearBtn
        '
        Me.ColSelClearBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ColSelClearBtn.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ColSelClearBtn.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ColSelClearBtn.Image = CType(resources.GetObject("ColSelClearBtn.Image"), System.Drawing.Image)
        Me.ColSelClearBtn.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ColSelClearBtn.Location = New System.Drawing.Point(772, 61)
        Me.ColSelClearBtn.Name = "ColSelClearBtn"
        Me.ColSelClearBtn.Size = New System.Drawing.Size(200, 27)
        Me.ColSelClearBtn.TabIndex = 49
        Me.ColSelClearBtn.Text = "全ての列（項目）の選択解除"
        Me.ColSelClearBtn.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ColSelClearBtn.UseVisualStyleBackColor = True
        '
        'CloseBtn
        '
        Me.CloseBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseBtn.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CloseBtn.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseBtn.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CloseBtn.Image = CType(resources.GetObject("CloseBtn.Image"), System.Drawing.Image)
        Me.CloseBtn.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CloseBtn.Location = New System.Drawing.Point(820, 547)
        Me.CloseBtn.Name = "CloseBtn"
        Me.CloseBtn.Size = New System.Drawing.Size(152, 26)
        Me.CloseBtn.TabIndex = 49
        Me.CloseBtn.Text = "閉じる [Esc]"
        Me.CloseBtn.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.CloseBtn.UseVisualStyleBackColor = True
        '
        'StatusStrip1
        '
        Me.StatusStrip1.BackColor = System.Drawing.Color.Transparent
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 676)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(994, 22)
        Me.StatusStrip1.SizingGrip = False
        Me.StatusStrip1.TabIndex = 50
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ToolStrip1.AutoSize = False
        Me.ToolStrip1.CanOverflow = False
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip1.GripMargin = New System.Windows.Forms.Padding(0)
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripComboBox1, Me.ToolStripComboBox2, Me.ToolStripComboBox3, Me.ToolStripComboBox4, Me.ToolStripComboBox5, Me.ToolStripComboBox6, Me.ToolStripComboBox7, Me.ToolStripComboBox8, Me.ToolStripComboBox9, Me.ToolStripComboBox10, Me.ToolStripComboBox11, Me.ToolStripComboBox12, Me.ToolStripComboBox13})
        Me.ToolStrip1.Location = New System.Drawing.Point(51, 91)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Padding = New System.Windows.Forms.Padding(0)
        Me.ToolStrip1.Size = New System.Drawing.Size(920, 25)
        Me.ToolStrip1.TabIndex = 51
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripComboBox1
        '
        Me.ToolStripComboBox1.AutoSize = False
        Me.ToolStripComboBox1.DropDownHeight = 370
        Me.ToolStripComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ToolStripComboBox1.DropDownWidth = 130
        Me.ToolStripComboBox1.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.ToolStripComboBox1.IntegralHeight = False
        Me.ToolStripComboBox1.Margin = New System.Windows.Forms.Padding(0)
        Me.ToolStripComboBox1.Name = "ToolStripComboBox1"
        Me.ToolStripComboBox1.Size = New System.Drawing.Size(70, 23)
        '
        'ToolStripComboBox2
        '
        Me.ToolStripComboBox2.AutoSize = False
        Me.ToolStripComboBox2.DropDownHeight = 370
        Me.ToolStripComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ToolStripComboBox2.DropDownWidth = 130
        Me.ToolStripComboBox2.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.ToolStripComboBox2.IntegralHeight = False
        Me.ToolStripComboBox2.Margin = New System.Windows.Forms.Padding(0)
        Me.ToolStripComboBox2.Name = "ToolStripComboBox2"
        Me.ToolStripComboBox2.Size = New System.Drawing.Size(70, 23)
        '
        'ToolStripComboBox3
        '
        Me.ToolStripComboBox3.AutoSize = False
        Me.ToolStripComboBox3.DropDownHeight = 370
        Me.ToolStripComboBox3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ToolStripComboBox3.DropDownWidth = 130
        Me.ToolStripComboBox3.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.ToolStripComboBox3.IntegralHeight = False
        Me.ToolStripComboBox3.Margin = New System.Windows.Forms.Padding(0)
        Me.ToolStripComboBox3.Name = "ToolStripComboBox3"
        Me.ToolStripComboBox3.Size = New System.Drawing.Size(70, 23)
        '
        'ToolStripComboBox4
        '
        Me.ToolStripComboBox4.AutoSize = False
        Me.ToolStripComboBox4.DropDownHeight = 370
        Me.ToolStripComboBox4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ToolStripComboBox4.DropDownWidth = 130
        Me.ToolStripComboBox4.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.ToolStripComboBox4.IntegralHeight = False
        Me.ToolStripComboBox4.Margin = New System.Windows.Forms.Padding(0)
        Me.ToolStripComboBox4.Name = "ToolStripComboBox4"
        Me.ToolStripComboBox4.Size = New System.Drawing.Size(70, 23)
        '
        'ToolStripComboBox5
        '
        Me.ToolStripComboBox5.AutoSize = False
        Me.ToolStripComboBox5.DropDownHeight = 370
        Me.ToolStripComboBox5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ToolStripComboBox5.DropDownWidth = 130
        Me.ToolStripComboBox5.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.ToolStripComboBox5.IntegralHeight = False
        Me.ToolStripComboBox5.Margin = New System.Windows.Forms.Padding(0)
        Me.ToolStripComboBox5.Name = "ToolStripComboBox5"
        Me.ToolStripComboBox5.Size = New System.Drawing.Size(70, 23)
        '
        'ToolStripComboBox6
        '
        Me.ToolStripComboBox6.AutoSize = False
        Me.ToolStripComboBox6.DropDownHeight = 370
        Me.ToolStripComboBox6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ToolStripComboBox6.DropDownWidth = 130
        Me.ToolStripComboBox6.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.ToolStripComboBox6.IntegralHeight = False
        Me.ToolStripComboBox6.Margin = New System.Windows.Forms.Padding(0)
        Me.ToolStripComboBox6.Name = "ToolStripComboBox6"
        Me.ToolStripComboBox6.Size = New System.Drawing.Size(70, 23)
        '
        'ToolStripComboBox7
        '
        Me.ToolStripComboBox7.AutoSize = False
        Me.ToolStripComboBox7.DropDownHeight = 370
        Me.ToolStripComboBox7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ToolStripComboBox7.DropDownWidth = 130
        Me.ToolStripComboBox7.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.ToolStripComboBox7.IntegralHeight = False
        Me.ToolStripComboBox7.Margin = New System.Windows.Forms.Padding(0)
        Me.ToolStripComboBox7.Name = "ToolStripComboBox7"
        Me.ToolStripComboBox7.Size = New System.Drawing.Size(70, 23)
        '
        'ToolStripComboBox8
        '
        Me.ToolStripComboBox8.AutoSize = False
        Me.ToolStripComboBox8.DropDownHeight = 370
        Me.ToolStripComboBox8.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ToolStripComboBox8.DropDownWidth = 130
        Me.ToolStripComboBox8.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.ToolStripComboBox8.IntegralHeight = False
        Me.ToolStripComboBox8.Margin = New System.Windows.Forms.Padding(0)
        Me.ToolStripComboBox8.Name = "ToolStripComboBox8"
        Me.ToolStripComboBox8.Size = New System.Drawing.Size(70, 23)
        '
        'ToolStripComboBox9
        '
        Me.ToolStripComboBox9.AutoSize = False
        Me.ToolStripComboBox9.DropDownHeight = 370
        Me.ToolStripComboBox9.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ToolStripComboBox9.DropDownWidth = 130
        Me.ToolStripComboBox9.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.ToolStripComboBox9.IntegralHeight = False
        Me.ToolStripComboBox9.Margin = New System.Windows.Forms.Padding(0)
        Me.ToolStripComboBox9.Name = "ToolStripComboBox9"
        Me.ToolStripComboBox9.Size = New System.Drawing.Size(70, 23)
        '
        'ToolStripComboBox10
        '
        Me.ToolStripComboBox10.AutoSize = False
        Me.ToolStripComboBox10.DropDownHeight = 370
        Me.ToolStripComboBox10.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ToolStripComboBox10.DropDownWidth = 130
        Me.ToolStripComboBox10.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.ToolStripComboBox10.IntegralHeight = False
        Me.ToolStripComboBox10.Margin = New System.Windows.Forms.Padding(0)
        Me.ToolStripComboBox10.Name = "ToolStripComboBox10"
        Me.ToolStripComboBox10.Size = New System.Drawing.Size(70, 23)
        '
        'ToolStripComboBox11
        '
        Me.ToolStripComboBox11.AutoSize = False
        Me.ToolStripComboBox11.DropDownHeight = 370
        Me.ToolStripComboBox11.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ToolStripComboBox11.DropDownWidth = 130
        Me.ToolStripComboBox11.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.ToolStripComboBox11.IntegralHeight = False
        Me.ToolStripComboBox11.Margin = New System.Windows.Forms.Padding(0)
        Me.ToolStripComboBox11.Name = "ToolStripComboBox11"
        Me.ToolStripComboBox11.Size = New System.Drawing.Size(70, 23)
        '
        'ToolStripComboBox12
        '
        Me.ToolStripComboBox12.AutoSize = False
        Me.ToolStripComboBox12.DropDownHeight = 370
        Me.ToolStripComboBox12.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ToolStripComboBox12.DropDownWidth = 130
        Me.ToolStripComboBox12.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.ToolStripComboBox12.IntegralHeight = False
        Me.ToolStripComboBox12.Margin = New System.Windows.Forms.Padding(0)
        Me.ToolStripComboBox12.Name = "ToolStripComboBox12"
        Me.ToolStripComboBox12.Size = New System.Drawing.Size(70, 23)
        '
        'ToolStripComboBox13
        '
        Me.ToolStripComboBox13.AutoSize = False
        Me.ToolStripComboBox13.DropDownHeight = 370
        Me.ToolStripComboBox13.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ToolStripComboBox13.DropDownWidth = 130
        Me.ToolStripComboBox13.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.ToolStripComboBox13.IntegralHeight = False
        Me.ToolStripComboBox13.Margin = New System.Windows.Forms.Padding(0)
        Me.ToolStripComboBox13.Name = "ToolStripComboBox13"
        Me.ToolStripComboBox13.Size = New System.Drawing.Size(70, 23)
        '
        'UpdateBtn
        '
        Me.UpdateBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UpdateBtn.Cursor = System.Windows.Forms.Cursors.Hand
        Me.UpdateBtn.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.UpdateBtn.Image = CType(resources.GetObject("UpdateBtn.Image"), System.Drawing.Image)
        Me.UpdateBtn.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.UpdateBtn.Location = New System.Drawing.Point(666, 547)
        Me.UpdateBtn.Name = "UpdateBtn"
        Me.UpdateBtn.Size = New System.Drawing.Size(152, 26)
        Me.UpdateBtn.TabIndex = 49
        Me.UpdateBtn.Text = "健康の記録に登録"
        Me.UpdateBtn.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.UpdateBtn.UseVisualStyleBackColor = True
        '
        'AllClearBtn
        '
        Me.AllClearBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AllClearBtn.Cursor = System.Windows.Forms.Cursors.Hand
        Me.AllClearBtn.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.AllClearBtn.Image = CType(resources.GetObject("AllClearBtn.Image"), System.Drawing.Image)
        Me.AllClearBtn.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.AllClearBtn.Location = New System.Drawing.Point(493, 547)
        Me.AllClearBtn.Name = "AllClearBtn"
        Me.AllClearBtn.Size = New System.Drawing.Size(171, 26)
        Me.AllClearBtn.TabIndex = 49
        Me.AllClearBtn.Text = "取り込み領域をクリア"
        Me.AllClearBtn.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.AllClearBtn.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Font = New System.Drawing.Font("メイリオ", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(20, 576)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(952, 88)
        Me.GroupBox1.TabIndex = 52
        Me.GroupBox1.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(445, 14)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(485, 68)
        Me.Label2.TabIndex = 53
        Me.Label2.Text = "(3)測定値の整数部分が大きすぎる場合、はみ出た部分は切り捨てられます。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(4)測定値の小数桁が長すぎる場合、は" & _
            "み出た部分は四捨五入されます。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(5)登録の際、その日に登録済みの既存データは上書きされます。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(" & _
            "6)登録の前に、取り込んだデータを修正することができます。(ﾀﾞﾌﾞﾙｸﾘｯｸすると修正できます)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(425, 68)
        Me.Label1.TabIndex = 53
        Me.Label1.Text = "(1)日付は、年/月/日の形式で用意して下さい。(例:2011/08/25)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(2)血圧の測定時刻は、時/分/秒、または時/" & _
            "分のいずれかの形式で用意して下さい。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "    ※時/分/秒の場合は、時/分に切り捨てます。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "    ※分は10分単位に切り捨てます。"
        '
        'frmHealthImport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.CloseBtn
        Me.ClientSize = New System.Drawing.Size(994, 698)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.UpdateBtn)
        Me.Controls.Add(Me.CloseBtn)
        Me.Controls.Add(Me.ColSelClearBtn)
        Me.Controls.Add(Me.AllClearBtn)
        Me.Controls.Add(Me.RowSelClearBtn)
        Me.Controls.Add(Me.AllRowSelBtn)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.Frame3)
        Me.MinimizeBox = False
        Me.Name = "frmHealthImport"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "外部データの取り込み（健康の記録）"
        Me.Frame3.ResumeLayout(False)
        Me.Frame3.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents Frame3 As System.Windows.Forms.GroupBox
    Public WithEvents FileSelBtn As System.Windows.Forms.Button
    Public WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents AllRowSelBtn As System.Windows.Forms.Button
    Friend WithEvents RowSelClearBtn As System.Windows.Forms.Button
    Friend WithEvents ColSelClearBtn As System.Windows.Forms.Button
    Friend WithEvents doImportBtn As System.Windows.Forms.Button
    Friend WithEvents CloseBtn As System.Windows.Forms.Button
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripComboBox1 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripComboBox2 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripComboBox3 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripComboBox4 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripComboBox5 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripComboBox6 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripComboBox7 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripComboBox8 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripComboBox9 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripComboBox10 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripComboBox11 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripComboBox12 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripComboBox13 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents CheckBoxColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column11 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column12 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column13 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents UpdateBtn As System.Windows.Forms.Button
    Friend WithEvents AllClearBtn As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
End Namespace
