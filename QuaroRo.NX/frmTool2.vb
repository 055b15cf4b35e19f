Imports LorraRia
Namespace QuaroRo.NX

''' <summary>
''' 環境設定 of the caption search (frmSearchView): how many photos a search shows before it asks
''' whether to go on. Kept as TALNOREL_Diary.NP\SearchView\PicDispMaxKensu, where
''' frmSearchView.RegistryGetSub2 reads it.
''' </summary>
Public Class frmTool2
    ''' <summary>
    ''' Stays False until Shown, so the ValueChanged raised when Load sets NumericUpDown1 does not
    ''' enable the save button.
    ''' </summary>
    Dim loadSw As Boolean = False

    Private Sub frmTool2_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim obj As New DarkMode
        obj.ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)
        ' Puts the form's bottom-right corner at the cursor's X and 30 px above its Y. For
        ' example, a cursor at (800, 600) and a 300×200 form give a location of (500, 370).
        Me.Location = New Point(Cursor.Position.X - Me.Width, Cursor.Position.Y - Me.Height - 30)
        CornerRoundSub(Me)
        ' PicDispMaxKensu must lie within NumericUpDown1's Minimum and Maximum, or setting Value
        ' throws ArgumentOutOfRangeException.
        NumericUpDown1.Value = PicDispMaxKensu
        tsSave.Enabled = False
    End Sub

    Public Sub frmTool2_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        Dim obj As New Gradation
        obj.ControlGradation(Me, e.Graphics, BaseMiddleColor2, BaseLightColor, SystemColors.Control, 3)
    End Sub

    Private Sub frmTool2_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        NumericUpDown1.Select()
        loadSw = True
    End Sub

    Private Sub frmTool2_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' An enabled save button means there is a changed count that has not been saved. Answering
        ' No keeps the form open.
        If tsSave.Enabled Then
            If MsgBox("更新されていない設定があります。終了してもいいですか？", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "徒然Diary.NX") =
            MsgBoxResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub frmTool2_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub ToolStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked
        Select Case (e.ClickedItem.Name)
            Case "tsExit"
                Me.Close()
            Case "tsSave"
                ' The next search of frmSearchView stops at the new count.
                PicDispMaxKensu = CInt(NumericUpDown1.Value)
                SaveSetting("TALNOREL_Diary.NP", "SearchView", "PicDispMaxKensu", CStr(PicDispMaxKensu))
                ' Disabled before Close, so FormClosing does not ask about changes that were just
                ' saved.
                tsSave.Enabled = False
                Me.Close()
        End Select
    End Sub

    Private Sub NumericUpDown1_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown1.ValueChanged
        If loadSw Then
            tsSave.Enabled = True
        End If
    End Sub
End Class
End Namespace
