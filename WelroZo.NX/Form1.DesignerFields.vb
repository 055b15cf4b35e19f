Namespace WelroZo.NX
Partial Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' Enabled in ContextMenuStrip2's Opening handler from the box's CanUndo value, and cmRedo from
    ''' CanRedo in the same way.
    ''' </summary>
    Friend WithEvents cmUndo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmRedo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' Its text is set when the menu opens to say whether the box's mark label is showing, and
    ''' clicking it toggles that label.
    ''' </summary>
    Friend WithEvents cmMark As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmCancel As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The input boxes' right-click handler shows this menu 20 px right of the pointer, and its
    ''' Opening handler stores the source box in objRichText for the edit items.
    ''' </summary>
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmCatAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmSheetAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmNameHenko As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmTDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator16 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmFirstOpen As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The drag-drop handler calls PerformClick on this item, so every completed move clears the
    ''' first-open sheet through its handler.
    ''' </summary>
    Friend WithEvents cmReset As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator17 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmCancel2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmInputAreaSu As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' All ten items share one handler that reads the area count from the item text, so each text
    ''' must be a number followed by "個". For example "04個" sets AreaCtr to 4.
    ''' </summary>
    Friend WithEvents OptionItem02 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OptionItem04 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OptionItem06 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OptionItem08 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OptionItem10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OptionItem12 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OptionItem14 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OptionItem16 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OptionItem18 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OptionItem20 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator18 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmAllFont As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmAllFontColor As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents PicNext As System.Windows.Forms.PictureBox
    Friend WithEvents PicBack As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' PicBack1 and PicBack2 hold the normal and hover images that the enter and leave handlers
    ''' copy into PicBack, and PicNext1 and PicNext2 do the same for PicNext.
    ''' </summary>
    Friend WithEvents PicBack2 As System.Windows.Forms.PictureBox
    Friend WithEvents PicBack1 As System.Windows.Forms.PictureBox
    Friend WithEvents PicNext2 As System.Windows.Forms.PictureBox
    Friend WithEvents PicNext1 As System.Windows.Forms.PictureBox
    Friend WithEvents ssLabel3 As System.Windows.Forms.ToolStripStatusLabel
    ''' <summary>
    ''' Shows the current sheet folder path, and is emptied after a delete.
    ''' </summary>
    Friend WithEvents ssLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents cmPhotoPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmPhotoPaste1 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Enabled when the menu opens only if the clipboard holds an image, or holds a single file
    ''' with an image extension that loads.
    ''' </summary>
    Friend WithEvents cmPhotoPaste2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents tsHelp As ToolStripButton


    'RichTextBoxのDocument終了時のイベントハンドラ
    Private WithEvents pr_TextRtf As Process


End Class
End Namespace
