Namespace SyviLia.NX
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form2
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim GroupBox6 As System.Windows.Forms.GroupBox
        Dim GroupBox5 As System.Windows.Forms.GroupBox
        Dim GroupBox2 As System.Windows.Forms.GroupBox
        Dim GroupBox4 As System.Windows.Forms.GroupBox
        Dim GroupBox3 As System.Windows.Forms.GroupBox
        Dim GroupBox7 As System.Windows.Forms.GroupBox
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form2))
        Me.Check4 = New System.Windows.Forms.CheckBox()
        Me.Check3 = New System.Windows.Forms.CheckBox()
        Me.Check2 = New System.Windows.Forms.CheckBox()
        Me.Check13 = New System.Windows.Forms.CheckBox()
        Me.Check1 = New System.Windows.Forms.CheckBox()
        Me.Check21 = New System.Windows.Forms.CheckBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.memoBtn2 = New System.Windows.Forms.Button()
        Me.Radio2_1 = New System.Windows.Forms.RadioButton()
        Me.Radio2_0 = New System.Windows.Forms.RadioButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.memoBtn6 = New System.Windows.Forms.Button()
        Me.memoBtn5 = New System.Windows.Forms.Button()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.NumericUpDown2 = New System.Windows.Forms.NumericUpDown()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tsExit = New System.Windows.Forms.ToolStripButton()
        Me.tsSave = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        GroupBox6 = New System.Windows.Forms.GroupBox()
        GroupBox5 = New System.Windows.Forms.GroupBox()
        GroupBox2 = New System.Windows.Forms.GroupBox()
        GroupBox4 = New System.Windows.Forms.GroupBox()
        GroupBox3 = New System.Windows.Forms.GroupBox()
        GroupBox7 = New System.Windows.Forms.GroupBox()
        GroupBox6.SuspendLayout()
        GroupBox5.SuspendLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        GroupBox2.SuspendLayout()
        GroupBox4.SuspendLayout()
        GroupBox3.SuspendLayout()
        GroupBox7.SuspendLayout()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox6
        '
        GroupBox6.BackColor = System.Drawing.Color.Transparent
        GroupBox6.Controls.Add(Me.Check4)
        GroupBox6.Controls.Add(Me.Check3)
        GroupBox6.Controls.Add(Me.Check2)
        GroupBox6.Controls.Add(Me.Check13)
        GroupBox6.Controls.Add(Me.Check1)
        GroupBox6.Controls.Add(Me.Check21)
        GroupBox6.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        GroupBox6.Location = New System.Drawing.Point(8, 308)
        GroupBox6.Name = "GroupBox6"
        GroupBox6.Size = New System.Drawing.Size(420, 144)
        GroupBox6.TabIndex = 293
        GroupBox6.TabStop = False
        GroupBox6.Text = "オプション"
        '
        'Check4
        '
        Me.Check4.AutoSize = True
        Me.Check4.BackColor = System.Drawing.Color.Transparent
        Me.Check4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Check4.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Check4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Check4.Location = New System.Drawing.Point(16, 116)
        Me.Check4.Name = "Check4"
        Me.Check4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Check4.Size = New System.Drawing.Size(291, 22)
        Me.Check4.TabIndex = 36
        Me.Check4.Text = "制御文字（改行、タブ、終端、空白）を表示する"
        Me.ToolTip1.SetToolTip(Me.Check4, "制御文字を目に見える文字として表示するか否かを指定する")
        Me.Check4.UseVisualStyleBackColor = False
        '
        'Check3
        '
        Me.Check3.AutoSize = True
        Me.Check3.BackColor = System.Drawing.Color.Transparent
        Me.Check3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Check3.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Check3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Check3.Location = New System.Drawing.Point(16, 97)
        Me.Check3.Name = "Check3"
        Me.Check3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Check3.Size = New System.Drawing.Size(195, 22)
        Me.Check3.TabIndex = 35
        Me.Check3.Text = "入力域でタブキーを入力できる"
        Me.ToolTip1.SetToolTip(Me.Check3, "タブキーをタブとして入力できるか否かを指定する")
        Me.Check3.UseVisualStyleBackColor = False
        '
        'Check2
        '
        Me.Check2.AutoSize = True
        Me.Check2.BackColor = System.Drawing.Color.Transparent
        Me.Check2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Check2.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Check2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Check2.Location = New System.Drawing.Point(16, 20)
        Me.Check2.Name = "Check2"
        Me.Check2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Check2.Size = New System.Drawing.Size(243, 22)
        Me.Check2.TabIndex = 34
        Me.Check2.Text = "メモとフォルダの構成を名称順に並べる"
        Me.ToolTip1.SetToolTip(Me.Check2, "チェックすると、メモ、フォルダに関係なく名称順に並べる")
        Me.Check2.UseVisualStyleBackColor = False
        '
        'Check13
        '
        Me.Check13.AutoSize = True
        Me.Check13.BackColor = System.Drawing.Color.Transparent
        Me.Check13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Check13.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Check13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Check13.Location = New System.Drawing.Point(16, 78)
        Me.Check13.Name = "Check13"
        Me.Check13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Check13.Size = New System.Drawing.Size(246, 22)
        Me.Check13.TabIndex = 33
        Me.Check13.Text = "徒然Diary.NXの起動時に徒然メモを開く"
        Me.ToolTip1.SetToolTip(Me.Check13, "チェックすると、徒然Diary.NXの起動と同時に徒然メモも開くようにする")
        Me.Check13.UseVisualStyleBackColor = False
        '
        'Check1
        '
        Me.Check1.AutoSize = True
        Me.Check1.BackColor = System.Drawing.Color.Transparent
        Me.Check1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Check1.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Check1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Check1.Location = New System.Drawing.Point(16, 59)
        Me.Check1.Name = "Check1"
        Me.Check1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Check1.Size = New System.Drawing.Size(291, 22)
        Me.Check1.TabIndex = 32
        Me.Check1.Text = "起動時にすべてのフォルダを展開した状態にする"
        Me.ToolTip1.SetToolTip(Me.Check1, "チェックすると、すべてのフォルダが開いた状態で起動する")
        Me.Check1.UseVisualStyleBackColor = False
        '
        'Check21
        '
        Me.Check21.AutoSize = True
        Me.Check21.BackColor = System.Drawing.Color.Transparent
        Me.Check21.Cursor = System.Windows.Forms.Cursors.Default
        Me.Check21.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Check21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Check21.Location = New System.Drawing.Point(16, 40)
        Me.Check21.Name = "Check21"
        Me.Check21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Check21.Size = New System.Drawing.Size(351, 22)
        Me.Check21.TabIndex = 30
        Me.Check21.Text = "カーソルをメモの先頭に位置付ける（デフォルトは最後尾）"
        Me.ToolTip1.SetToolTip(Me.Check21, "メモを開いた時、カーソルをメモの先頭・最後尾のいずれに位置付けるか指定する")
        Me.Check21.UseVisualStyleBackColor = False
        '
        'GroupBox5
        '
        GroupBox5.BackColor = System.Drawing.Color.Transparent
        GroupBox5.Controls.Add(Me.Label25)
        GroupBox5.Controls.Add(Me.NumericUpDown1)
        GroupBox5.Controls.Add(Me.Label56)
        GroupBox5.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        GroupBox5.ForeColor = System.Drawing.SystemColors.Desktop
        GroupBox5.Location = New System.Drawing.Point(288, 140)
        GroupBox5.Name = "Frame42"
        GroupBox5.RightToLeft = System.Windows.Forms.RightToLeft.No
        GroupBox5.Size = New System.Drawing.Size(140, 48)
        GroupBox5.TabIndex = 296
        GroupBox5.TabStop = False
        GroupBox5.Text = "自動保存機能"
        Me.ToolTip1.SetToolTip(GroupBox5, "自動保存する間隔を分単位で指定する" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "「0」の場合は自動保存を行なわない")
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label25.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label25.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label25.Location = New System.Drawing.Point(93, 21)
        Me.Label25.Name = "Label25"
        Me.Label25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label25.Size = New System.Drawing.Size(20, 18)
        Me.Label25.TabIndex = 289
        Me.Label25.Text = "分"
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.AutoSize = True
        Me.NumericUpDown1.BackColor = System.Drawing.Color.White
        Me.NumericUpDown1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.NumericUpDown1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NumericUpDown1.Location = New System.Drawing.Point(48, 22)
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.ReadOnly = True
        Me.NumericUpDown1.Size = New System.Drawing.Size(40, 15)
        Me.NumericUpDown1.TabIndex = 288
        Me.NumericUpDown1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.NumericUpDown1, "自動保存する間隔を分単位で指定する。「0」の場合は自動保存を行なわない。")
        Me.NumericUpDown1.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.BackColor = System.Drawing.Color.Transparent
        Me.Label56.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label56.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label56.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label56.Location = New System.Drawing.Point(12, 21)
        Me.Label56.Name = "Label56"
        Me.Label56.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label56.Size = New System.Drawing.Size(32, 18)
        Me.Label56.TabIndex = 287
        Me.Label56.Text = "間隔"
        '
        'GroupBox2
        '
        GroupBox2.BackColor = System.Drawing.Color.Transparent
        GroupBox2.Controls.Add(Me.Label50)
        GroupBox2.Controls.Add(Me.memoBtn2)
        GroupBox2.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        GroupBox2.ForeColor = System.Drawing.SystemColors.Desktop
        GroupBox2.Location = New System.Drawing.Point(8, 52)
        GroupBox2.Name = "GroupBox2"
        GroupBox2.RightToLeft = System.Windows.Forms.RightToLeft.No
        GroupBox2.Size = New System.Drawing.Size(176, 80)
        GroupBox2.TabIndex = 287
        GroupBox2.TabStop = False
        GroupBox2.Text = "入力域の背景色"
        Me.ToolTip1.SetToolTip(GroupBox2, "入力域の背景色を選択する")
        '
        'Label50
        '
        Me.Label50.BackColor = System.Drawing.SystemColors.Window
        Me.Label50.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label50.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label50.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label50.Location = New System.Drawing.Point(19, 22)
        Me.Label50.Name = "Label50"
        Me.Label50.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label50.Size = New System.Drawing.Size(96, 44)
        Me.Label50.TabIndex = 12
        Me.Label50.Text = "入力域"
        Me.Label50.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'memoBtn2
        '
        Me.memoBtn2.BackColor = System.Drawing.SystemColors.Control
        Me.memoBtn2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.memoBtn2.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.memoBtn2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.memoBtn2.Location = New System.Drawing.Point(115, 21)
        Me.memoBtn2.Name = "memoBtn2"
        Me.memoBtn2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.memoBtn2.Size = New System.Drawing.Size(40, 46)
        Me.memoBtn2.TabIndex = 10
        Me.memoBtn2.Text = "選択"
        Me.memoBtn2.UseVisualStyleBackColor = False
        '
        'GroupBox4
        '
        GroupBox4.BackColor = System.Drawing.Color.Transparent
        GroupBox4.Controls.Add(Me.Radio2_1)
        GroupBox4.Controls.Add(Me.Radio2_0)
        GroupBox4.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        GroupBox4.ForeColor = System.Drawing.SystemColors.Desktop
        GroupBox4.Location = New System.Drawing.Point(8, 138)
        GroupBox4.Name = "GroupBox4"
        GroupBox4.RightToLeft = System.Windows.Forms.RightToLeft.No
        GroupBox4.Size = New System.Drawing.Size(270, 52)
        GroupBox4.TabIndex = 289
        GroupBox4.TabStop = False
        GroupBox4.Text = "エディタの形式"
        '
        'Radio2_1
        '
        Me.Radio2_1.AutoSize = True
        Me.Radio2_1.BackColor = System.Drawing.Color.Transparent
        Me.Radio2_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Radio2_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Radio2_1.Location = New System.Drawing.Point(148, 20)
        Me.Radio2_1.Name = "Radio2_1"
        Me.Radio2_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Radio2_1.Size = New System.Drawing.Size(110, 22)
        Me.Radio2_1.TabIndex = 27
        Me.Radio2_1.TabStop = True
        Me.Radio2_1.Text = "リッチテキスト"
        Me.ToolTip1.SetToolTip(Me.Radio2_1, "リッチテキスト用のエディタを利用する")
        Me.Radio2_1.UseVisualStyleBackColor = False
        '
        'Radio2_0
        '
        Me.Radio2_0.AutoSize = True
        Me.Radio2_0.BackColor = System.Drawing.Color.Transparent
        Me.Radio2_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.Radio2_0.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Radio2_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Radio2_0.Location = New System.Drawing.Point(20, 20)
        Me.Radio2_0.Name = "Radio2_0"
        Me.Radio2_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Radio2_0.Size = New System.Drawing.Size(122, 22)
        Me.Radio2_0.TabIndex = 26
        Me.Radio2_0.TabStop = True
        Me.Radio2_0.Text = "プレーンテキスト"
        Me.ToolTip1.SetToolTip(Me.Radio2_0, "プレーンテキスト用のエディタを利用する")
        Me.Radio2_0.UseVisualStyleBackColor = False
        '
        'GroupBox3
        '
        GroupBox3.BackColor = System.Drawing.Color.Transparent
        GroupBox3.Controls.Add(Me.Label4)
        GroupBox3.Controls.Add(Me.Label3)
        GroupBox3.Controls.Add(Me.memoBtn6)
        GroupBox3.Controls.Add(Me.memoBtn5)
        GroupBox3.Controls.Add(Me.Label49)
        GroupBox3.Controls.Add(Me.Label47)
        GroupBox3.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        GroupBox3.ForeColor = System.Drawing.SystemColors.Desktop
        GroupBox3.Location = New System.Drawing.Point(196, 52)
        GroupBox3.Name = "GroupBox3"
        GroupBox3.RightToLeft = System.Windows.Forms.RightToLeft.No
        GroupBox3.Size = New System.Drawing.Size(232, 80)
        GroupBox3.TabIndex = 288
        GroupBox3.TabStop = False
        GroupBox3.Text = "フォント"
        Me.ToolTip1.SetToolTip(GroupBox3, "ウィンドウ左側のメモの一覧、及びメモの入力域のフォントを設定する")
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.White
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(85, 50)
        Me.Label4.MaximumSize = New System.Drawing.Size(100, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(76, 24)
        Me.Label4.TabIndex = 26
        Me.Label4.Text = "あいうえお"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.White
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(85, 22)
        Me.Label3.MaximumSize = New System.Drawing.Size(100, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(76, 24)
        Me.Label3.TabIndex = 25
        Me.Label3.Text = "あいうえお"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'memoBtn6
        '
        Me.memoBtn6.BackColor = System.Drawing.SystemColors.Control
        Me.memoBtn6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.memoBtn6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.memoBtn6.Location = New System.Drawing.Point(168, 48)
        Me.memoBtn6.Name = "memoBtn6"
        Me.memoBtn6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.memoBtn6.Size = New System.Drawing.Size(44, 24)
        Me.memoBtn6.TabIndex = 21
        Me.memoBtn6.Text = "選択"
        Me.memoBtn6.UseVisualStyleBackColor = False
        '
        'memoBtn5
        '
        Me.memoBtn5.BackColor = System.Drawing.SystemColors.Control
        Me.memoBtn5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.memoBtn5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.memoBtn5.Location = New System.Drawing.Point(168, 20)
        Me.memoBtn5.Name = "memoBtn5"
        Me.memoBtn5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.memoBtn5.Size = New System.Drawing.Size(44, 24)
        Me.memoBtn5.TabIndex = 18
        Me.memoBtn5.Text = "選択"
        Me.memoBtn5.UseVisualStyleBackColor = False
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.BackColor = System.Drawing.Color.Transparent
        Me.Label49.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label49.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label49.Location = New System.Drawing.Point(12, 52)
        Me.Label49.Name = "Label49"
        Me.Label49.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label49.Size = New System.Drawing.Size(68, 18)
        Me.Label49.TabIndex = 24
        Me.Label49.Text = "メモ入力域"
        Me.Label49.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.BackColor = System.Drawing.Color.Transparent
        Me.Label47.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label47.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label47.Location = New System.Drawing.Point(24, 26)
        Me.Label47.Name = "Label47"
        Me.Label47.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label47.Size = New System.Drawing.Size(56, 18)
        Me.Label47.TabIndex = 22
        Me.Label47.Text = "メモ一覧"
        Me.Label47.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GroupBox7
        '
        GroupBox7.BackColor = System.Drawing.Color.Transparent
        GroupBox7.Controls.Add(Me.CheckBox1)
        GroupBox7.Controls.Add(Me.Label5)
        GroupBox7.Controls.Add(Me.NumericUpDown2)
        GroupBox7.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        GroupBox7.Location = New System.Drawing.Point(8, 196)
        GroupBox7.Name = "GroupBox7"
        GroupBox7.Size = New System.Drawing.Size(420, 48)
        GroupBox7.TabIndex = 295
        GroupBox7.TabStop = False
        GroupBox7.Text = "行間隔"
        Me.ToolTip1.SetToolTip(GroupBox7, "入力域の行間隔を指定する")
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox1.Cursor = System.Windows.Forms.Cursors.Default
        Me.CheckBox1.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CheckBox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckBox1.Location = New System.Drawing.Point(114, 20)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CheckBox1.Size = New System.Drawing.Size(279, 22)
        Me.CheckBox1.TabIndex = 38
        Me.CheckBox1.Text = "メモを開く都度、行間隔を自動的に再設定する"
        Me.ToolTip1.SetToolTip(Me.CheckBox1, "チェックすると、メモを開く都度、行間隔を再設定する")
        Me.CheckBox1.UseVisualStyleBackColor = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("メイリオ", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.Location = New System.Drawing.Point(64, 21)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(33, 17)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "Pixel"
        '
        'NumericUpDown2
        '
        Me.NumericUpDown2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.NumericUpDown2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NumericUpDown2.Location = New System.Drawing.Point(16, 22)
        Me.NumericUpDown2.Name = "NumericUpDown2"
        Me.NumericUpDown2.Size = New System.Drawing.Size(44, 16)
        Me.NumericUpDown2.TabIndex = 0
        Me.NumericUpDown2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.RadioButton3)
        Me.GroupBox1.Controls.Add(Me.RadioButton2)
        Me.GroupBox1.Controls.Add(Me.RadioButton1)
        Me.GroupBox1.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(8, 250)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(211, 52)
        Me.GroupBox1.TabIndex = 298
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "タブ間隔"
        Me.ToolTip1.SetToolTip(Me.GroupBox1, "タブを入力した場合、その間隔を指定する")
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Location = New System.Drawing.Point(147, 19)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(50, 22)
        Me.RadioButton3.TabIndex = 0
        Me.RadioButton3.TabStop = True
        Me.RadioButton3.Text = "広い"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(83, 19)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(50, 22)
        Me.RadioButton2.TabIndex = 0
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "中間"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(19, 19)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(50, 22)
        Me.RadioButton1.TabIndex = 0
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "狭い"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(32, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(344, 18)
        Me.Label2.TabIndex = 291
        Me.Label2.Text = "徒然メモの利用環境をお好きなように設定することができます"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(440, 46)
        Me.Panel1.TabIndex = 301
        '
        'ToolStrip1
        '
        Me.ToolStrip1.AutoSize = False
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip1.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsExit, Me.tsSave, Me.ToolStripLabel1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 496)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(440, 28)
        Me.ToolStrip1.TabIndex = 302
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tsExit
        '
        Me.tsExit.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsExit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsExit.Image = CType(resources.GetObject("tsExit.Image"), System.Drawing.Image)
        Me.tsExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsExit.Margin = New System.Windows.Forms.Padding(10, 1, 40, 2)
        Me.tsExit.Name = "tsExit"
        Me.tsExit.Size = New System.Drawing.Size(23, 25)
        Me.tsExit.ToolTipText = "このウィンドウを閉じる"
        '
        'tsSave
        '
        Me.tsSave.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsSave.Image = CType(resources.GetObject("tsSave.Image"), System.Drawing.Image)
        Me.tsSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsSave.Margin = New System.Windows.Forms.Padding(10, 1, 0, 2)
        Me.tsSave.Name = "tsSave"
        Me.tsSave.Size = New System.Drawing.Size(52, 25)
        Me.tsSave.Text = "適用"
        Me.tsSave.ToolTipText = "適用する"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Margin = New System.Windows.Forms.Padding(30, 1, 0, 2)
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(73, 25)
        Me.ToolStripLabel1.Text = "[Esc]閉じる"
        '
        'Form2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(440, 524)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(GroupBox6)
        Me.Controls.Add(GroupBox5)
        Me.Controls.Add(GroupBox2)
        Me.Controls.Add(GroupBox4)
        Me.Controls.Add(GroupBox3)
        Me.Controls.Add(GroupBox7)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form2"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "環境設定"
        GroupBox6.ResumeLayout(False)
        GroupBox6.PerformLayout()
        GroupBox5.ResumeLayout(False)
        GroupBox5.PerformLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        GroupBox2.ResumeLayout(False)
        GroupBox4.ResumeLayout(False)
        GroupBox4.PerformLayout()
        GroupBox3.ResumeLayout(False)
        GroupBox3.PerformLayout()
        GroupBox7.ResumeLayout(False)
        GroupBox7.PerformLayout()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label5 As Label
    Public WithEvents Check2 As CheckBox
    Public WithEvents Check13 As CheckBox
    Public WithEvents Check1 As CheckBox
    Friend WithEvents NumericUpDown2 As NumericUpDown
    Public WithEvents Check21 As CheckBox
    Public WithEvents Check4 As CheckBox
    Public WithEvents memoBtn5 As Button
    Public WithEvents Label49 As Label
    Public WithEvents Label47 As Label
    Public WithEvents Check3 As CheckBox
    Public WithEvents Label25 As Label
    Friend WithEvents NumericUpDown1 As NumericUpDown
    Friend WithEvents ToolTip1 As ToolTip
    Public WithEvents Label56 As Label
    Friend WithEvents Label2 As Label
    Public WithEvents memoBtn6 As Button
    Public WithEvents Label50 As Label
    Friend WithEvents Label4 As Label
    Public WithEvents memoBtn2 As Button
    Public WithEvents Radio2_1 As RadioButton
    Public WithEvents Radio2_0 As RadioButton
    Friend WithEvents Label3 As Label
    Public WithEvents CheckBox1 As CheckBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents RadioButton1 As RadioButton
    Friend WithEvents RadioButton3 As RadioButton
    Friend WithEvents RadioButton2 As RadioButton
    Friend WithEvents Panel1 As Panel
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents tsExit As ToolStripButton
    Friend WithEvents tsSave As ToolStripButton
    Friend WithEvents ToolStripLabel1 As ToolStripLabel
End Class
End Namespace
