Namespace SyviLia.NX
Partial Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Public WithEvents Picture6 As System.Windows.Forms.PictureBox
    Public WithEvents Picture7 As System.Windows.Forms.PictureBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents mnFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnHensyu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnHojo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnSettei As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnFdClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnFdOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnPreview As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnPageSet As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnEnd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnUndo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnRedo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnGrid As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnEditor As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnShortCut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tsExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsOpen As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsPreview As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsPageSet As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsUndo As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsRedo As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsGrid As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsEditor As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsShortCut As System.Windows.Forms.ToolStripButton
End Class
End Namespace
