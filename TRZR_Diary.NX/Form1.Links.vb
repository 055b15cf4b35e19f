Namespace TRZR_Diary.NX
' 016: the day's external links (up to three, root\FileLinkFolder\yyyyMMdd.txt) shown under the day and
' opened by a click (a date link opens the diary popup); the Tools menu opens link search and repair.
Partial Class Form1
    ' The three slots the link editor (008 frmLinkUpdate cmdLinkLabel1/cmdLinkIcon1) reads and fills.
    Friend LinkLabel1(2) As LinkLabel
    Friend LinkIcon1(2) As PictureBox
    Private LinkToolTip As New ToolTip
    Private WithEvents LinkSearchMenuItem As New ToolStripMenuItem("外部リンク先の検索(&L)...") With {.Name = "LinkSearchMenuItem"}
    Private WithEvents LinkRepairMenuItem As New ToolStripMenuItem("外部リンク先の修復(&R)...") With {.Name = "LinkRepairMenuItem"}

    Private Sub Form1_LoadLinks(sender As Object, e As EventArgs) Handles MyBase.Load
        ToolMenuItem.DropDownItems.AddRange({LinkSearchMenuItem, LinkRepairMenuItem})
        Dim pnl As New Panel With {.Dock = DockStyle.Bottom, .Height = 72, .BackColor = Color.Transparent}
        For i As Integer = 0 To 2
            LinkIcon1(i) = New PictureBox With {.Location = New Point(12, 4 + i * 22), .Size = New Size(16, 16), .SizeMode = PictureBoxSizeMode.Zoom}
            LinkLabel1(i) = New LinkLabel With {.Location = New Point(34, 4 + i * 22), .Size = New Size(640, 18), .AutoEllipsis = True}
            AddHandler LinkLabel1(i).LinkClicked, AddressOf LinkLabel1_LinkClicked
            pnl.Controls.AddRange({LinkIcon1(i), LinkLabel1(i)})
        Next
        Controls.Add(pnl)
        Body1.Height -= pnl.Height ' the day's page ends above the links
    End Sub

    Private Sub Form1_ShownLinks(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' Shown comes after every Load handler, so TALNOREL_Path is set by then.
        IO.Directory.CreateDirectory(TALNOREL_Path & "FileLinkFolder")
        LinkDispSub()
    End Sub

    ''' <summary>Shows the links of CurDate in the three slots.</summary>
    Public Sub LinkDispSub()
        Dim rd As New TRZR_LinkFile.NX.clsFileLinkReadAndDisp
        rd.FileLinkReadAndDisp(CurDate.ToString("yyyyMMdd"), LinkLabel1, LinkIcon1, LinkToolTip, TALNOREL_Path & "FileLinkFolder\")
        Dim ic As New TRZR_LinkFile.NX.clsFileLinkIconSet
        ic.FileLinkIconSetSub(LinkLabel1, LinkIcon1)
    End Sub

    Private Sub DateTimePicker1_ValueChangedLinks(sender As Object, e As EventArgs) Handles DateTimePicker1.ValueChanged
        If LinkLabel1(0) IsNot Nothing Then LinkDispSub()
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)
        Dim lnk As New TRZR_LinkFile.NX.clsFileLinkClick
        lnk.FileLinkClick(CStr(CType(sender, LinkLabel).Tag), 0, Me)
    End Sub

    Private Sub LinkSearchMenuItem_Click(sender As Object, e As EventArgs) Handles LinkSearchMenuItem.Click
        ' Both windows show themselves modally from their constructors.
        Dim f As New TRZR_LinkFile.NX.frmLinkSearch()
        f.Dispose()
    End Sub

    Private Sub LinkRepairMenuItem_Click(sender As Object, e As EventArgs) Handles LinkRepairMenuItem.Click
        Dim f As New TRZR_LinkFile.NX.frmLinkRepair()
        f.Dispose()
        ' A repair or deletion may have rewritten the day's file.
        LinkDispSub()
    End Sub
End Class
End Namespace
