Imports LorraRia
Namespace DrabeMex.NX

''' <summary>
''' The import size and comment of one photo, opened by frmPhotoAdd (014 has its own, other
''' frmSizeChange). The caller sets the *Link properties and calls ShowDialog. sizeSwLink then holds
''' the chosen size code (0 original, 1 to 3 the long side capped at 1024, 1536 or 2048), or 99 when
''' the window was closed without 決定, and strCommentink the comment. DispOnlyLink only shows the
''' photo with its size and comment.
''' </summary>
Public Class frmSizeChange
    Private SizeBtn() As RadioButton
    Private strComment As String

    Public Property DispOnlyLink As Boolean
    Public Property CommentTypeLink As Boolean
    Public Property CommentDataLink As String
    Public Property PhotoImageLink As Image
    Public Property sizeSwLink As Integer

    Public ReadOnly Property strCommentink As String
        Get
            Return strComment
        End Get
    End Property

    Private Sub frmSizeChange_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim dark As New DarkMode()
        dark.ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)

        ' Each choice shows the size the photo will be imported at.
        SizeBtn = {SizeBtn0, SizeBtn1, SizeBtn2, SizeBtn3}
        Dim sizeName() As String = {"原サイズ", "最大1024pixel", "最大1536pixel", "最大2048pixel"}
        For i As Integer = 0 To 3
            Dim tempSize As Point = frmPhotoAdd.doSizeComp(i, PhotoImageLink)
            SizeBtn(i).Text = sizeName(i) & "（" & tempSize.X & "×" & tempSize.Y & "Pixel）"
            SizeBtn(i).Enabled = Not DispOnlyLink
        Next
        SizeBtn(sizeSwLink).Checked = True
        PictureBox1.Image = PhotoImageLink
        ssLabel1.Text = "原サイズ：" & PhotoImageLink.Width & "×" & PhotoImageLink.Height & "Pixel"

        ' Only callers whose photos carry comments (CommentTypeLink) show the comment. Stored
        ' comments keep line breaks as tabs.
        strComment = CommentDataLink
        TextBox1.Text = Replace(CommentDataLink, vbTab, vbCrLf)
        Label1.Visible = CommentTypeLink
        TextBox1.Visible = CommentTypeLink
        TextBox1.ReadOnly = DispOnlyLink
        tsSave.Visible = Not DispOnlyLink
        If DispOnlyLink Then Me.Text = "写真の表示"
    End Sub

    Private Sub ToolStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked
        Select Case e.ClickedItem.Name
            Case "tsExit"
                Me.Close()
            Case "tsSave"
                sizeSwLink = Array.FindIndex(SizeBtn, Function(b) b.Checked)
                ' One line, as the day's INI keeps captions. "|" and "/" split the fields where
                ' frmPhotoAdd and the photo viewer keep comments, so they go full width as 014's
                ' comment window writes them.
                strComment = TextBox1.Text.Replace(vbCrLf, vbTab).Replace(vbLf, vbTab).Replace("|", "｜").Replace("/", "／")
                Me.DialogResult = DialogResult.OK
        End Select
    End Sub

    Private Sub frmSizeChange_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Closed without 決定 (閉じる, Esc or the close box): 99 tells the caller to keep what it had.
        If Me.DialogResult <> DialogResult.OK Then sizeSwLink = 99
    End Sub

    Private Sub frmSizeChange_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub
End Class
End Namespace
