Namespace JaldaZa.NX
Partial Class frmNoteView
    Inherits System.Windows.Forms.Form

    Public WithEvents Label14_2 As System.Windows.Forms.Label
    Public WithEvents Label14_1 As System.Windows.Forms.Label
    Public WithEvents Label14_0 As System.Windows.Forms.Label
    Public WithEvents Label15_5 As System.Windows.Forms.Label
    Public WithEvents Label15_4 As System.Windows.Forms.Label
    Friend WithEvents tsExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tsTool As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents Label15_3 As System.Windows.Forms.Label
    Public WithEvents Label15_2 As System.Windows.Forms.Label
    Public WithEvents Label15_1 As System.Windows.Forms.Label
    Public WithEvents Label15_0 As System.Windows.Forms.Label
    Public WithEvents Label17_3 As System.Windows.Forms.Label
    Public WithEvents Label17_2 As System.Windows.Forms.Label
    Public WithEvents Label17_1 As System.Windows.Forms.Label
    Public WithEvents Label17_0 As System.Windows.Forms.Label
    Public WithEvents Label13 As System.Windows.Forms.Label
    Public WithEvents Panel1_0 As System.Windows.Forms.Panel
    Friend WithEvents Label6_0 As System.Windows.Forms.Label
    Friend WithEvents Label7_0 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2_0 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4_000 As System.Windows.Forms.PictureBox
    Friend WithEvents RichTextBox2_0 As System.Windows.Forms.RichTextBox
    Public WithEvents Image5_0 As System.Windows.Forms.PictureBox
    Public WithEvents Label1_0 As System.Windows.Forms.Label
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmLink3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmLink2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmLink1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmCancel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
    Public WithEvents Label8_1 As System.Windows.Forms.Label
    Public WithEvents Label8_0 As System.Windows.Forms.Label
    Public WithEvents Panel1_6 As System.Windows.Forms.Panel
    Public WithEvents Panel1_5 As System.Windows.Forms.Panel
    Public WithEvents Panel1_4 As System.Windows.Forms.Panel
    Public WithEvents Panel1_3 As System.Windows.Forms.Panel
    Public WithEvents Panel1_2 As System.Windows.Forms.Panel
    Public WithEvents Panel1_1 As System.Windows.Forms.Panel
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Public WithEvents Label12 As System.Windows.Forms.Label
    Public WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents PicBase_0 As System.Windows.Forms.Panel
End Class
End Namespace
