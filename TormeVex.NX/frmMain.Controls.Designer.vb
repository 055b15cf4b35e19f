Namespace TormeVex.NX
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Public WithEvents Label1_4 As System.Windows.Forms.Label
    Public WithEvents Label1_5 As System.Windows.Forms.Label
    Public WithEvents Label4_5 As System.Windows.Forms.Label
    Public WithEvents Label4_4 As System.Windows.Forms.Label
    Public WithEvents Label4_3 As System.Windows.Forms.Label
    Public WithEvents Label4_2 As System.Windows.Forms.Label
    Public WithEvents Label4_1 As System.Windows.Forms.Label
    Public WithEvents Shape3 As System.Windows.Forms.Label
    Public WithEvents Label3_1 As System.Windows.Forms.Label
    Public WithEvents Label3_0 As System.Windows.Forms.Label
    Public WithEvents Label4_0 As System.Windows.Forms.Label
    Public WithEvents Label1_0 As System.Windows.Forms.Label
    Public WithEvents Label1_1 As System.Windows.Forms.Label
    Public WithEvents Label1_2 As System.Windows.Forms.Label
    Public WithEvents Label1_3 As System.Windows.Forms.Label
    Public WithEvents Line3_1 As System.Windows.Forms.Label
    Public WithEvents Line3_0 As System.Windows.Forms.Label
    Friend WithEvents tsToHome As ToolStripButton
    Friend WithEvents tsNextW As ToolStripButton
    Friend WithEvents tsExit As ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents tsBackM As ToolStripButton
    Friend WithEvents tsNextY As ToolStripButton
    Friend WithEvents tsBackW As ToolStripButton
    Friend WithEvents tsNextM As ToolStripButton
    Friend WithEvents DataGridView1 As DataGridView
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents tsGraph As ToolStripButton
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents tsRank As ToolStripButton
    Friend WithEvents tsExport As ToolStripButton
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents tsBackY As ToolStripButton
    Public WithEvents CheckBox1 As CheckBox
    Public WithEvents CheckBox2 As CheckBox
    Public WithEvents Radio1_4 As RadioButton
    Public WithEvents Radio1_3 As RadioButton
    Public WithEvents Radio1_2 As RadioButton
    Public WithEvents Radio1_1 As RadioButton
    Public WithEvents Radio1_0 As RadioButton
    Friend WithEvents SinchoBtn As Button
    Public WithEvents Text1 As TextBox
    Public WithEvents Label3_6 As Label
    Public WithEvents GroupBox5 As GroupBox
    Public WithEvents Label3_5 As Label
    Public WithEvents Shape4 As Label
    Public WithEvents Radio2_1 As RadioButton
    Public WithEvents Radio2_0 As RadioButton
    Public WithEvents GroupBox4 As GroupBox
    Public WithEvents GroupBox1 As GroupBox
    Public WithEvents GroupBox6 As GroupBox
    Public WithEvents Label3_3 As Label
    Public WithEvents Panel2 As Panel
    Public WithEvents Label6 As Label
End Class
End Namespace
