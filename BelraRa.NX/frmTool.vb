' Small settings window for the photo viewer's slideshow interval, fade and comment-slide options.
' On load it applies the theme, places itself above the cursor, rounds its corners and fills its
' controls from the shared module values. Any edit made after Shown enables Save, and that enabled
' state also serves as the unsaved-changes flag checked on closing. Save writes the values to the
' registry, reloads them through RegistryGetSub2, repaints the owner form and closes.
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms
Namespace BelraRa.NX

Public Class frmTool
    ''' <summary>
    ''' Stays False until Shown, so control values assigned during Load do not enable Save.
    ''' </summary>
    Dim loadSw As Boolean = False

    Private Sub frmTool_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim obj As New LorraRia.DarkMode
        obj.ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)

        ' Centers the form horizontally on the cursor with its bottom edge 20 px above it. For
        ' example, a cursor at (500,400) and a 200x100 form give a location of (400,280).
        Me.Location = New Point(Cursor.Position.X - Me.Width / 2, Cursor.Position.Y - Me.Height - 20)
        CornerRoundSub(Me)
        CheckBox1.Checked = CmtSlide
        ' The integer maps to CheckState: 0 is Unchecked, 1 is Checked and 2 is Indeterminate.
        CheckBox2.CheckState = fadeFlag
        tsSave.Enabled = False

        '「スライドショー」ピッチコンボ
        Combo1.Items.Clear()
        ' Offers intervals from "3" to "30". Assigning Text can still show a stored value outside
        ' that range.
        For dC = 3 To 30
            Combo1.Items.Add(CStr(dC))
        Next
        Combo1.Text = dispCycle
    End Sub

    Public Sub frmTool_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        Dim obj As New LorraRia.Gradation
        obj.ControlGradation(Me, e.Graphics, BaseMiddleColor2, BaseLightColor, SystemColors.Control, 3)
    End Sub

    Private Sub frmTool_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        Combo1.Select()
        loadSw = True
    End Sub

    Private Sub frmTool_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' While Save is still enabled, some edit is unsaved. Save disables the button before
        ' closing, so this prompt is skipped on that path.
        If tsSave.Enabled Then
            If MsgBox("更新されていない設定があります。終了してもいいですか？", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "徒然Diary.NX") =
            MsgBoxResult.No Then

                e.Cancel = True
            End If
        End If


    End Sub


    Private Sub frmToo1_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' Closing this way still passes through the unsaved-changes prompt in FormClosing.
            Me.Close()
        End If
    End Sub

    Private Sub ToolStrip1_MouseEnter(sender As Object, e As EventArgs) Handles tsExit.MouseEnter,
        tsSave.MouseEnter
        ' tsExit and tsSave also trigger ToolStrip1_MouseEnter_ToolTip, and both handlers run.
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub ToolStrip1_MouseLeave(sender As Object, e As EventArgs) Handles tsExit.MouseLeave,
        tsSave.MouseLeave
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub ToolStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked

        Select Case (e.ClickedItem.Name)
            Case "tsExit"
                Me.Close()
            Case "tsSave"
                '「設定」内容を「レジストリ」へ保存
                SaveSetting("TALNOREL_Diary.NP", "PhotoViewer", "dispCycle", Combo1.Text)
                ' CheckState is stored as its integer and Checked as "True" or "False", which are
                ' the forms RegistryGetSub2 converts back.
                SaveSetting("TALNOREL_Diary.NP", "PhotoViewer", "fadeFlag", CheckBox2.CheckState)
                SaveSetting("TALNOREL_Diary.NP", "PhotoViewer", "CmtSlide", CheckBox1.Checked)
                '変数へ設定
                RegistryGetSub2()
                tsSave.Enabled = False
                ' Owner must be a Form1 instance, or the cast fails. The owner is repainted with
                ' the new values.
                CType(Me.Owner, Form1).Invalidate()
                Me.Close()
        End Select

    End Sub


    Private Sub combo1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Combo1.SelectedIndexChanged
        If loadSw Then
            tsSave.Enabled = True
        End If
    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        If loadSw Then
            tsSave.Enabled = True
        End If
    End Sub

    Private Sub CheckBox2_CheckStateChanged(sender As Object, e As EventArgs) Handles CheckBox2.CheckStateChanged
        If loadSw Then
            tsSave.Enabled = True
        End If
    End Sub

    Private Sub ToolStrip1_MouseEnter_ToolTip(sender As Object, e As EventArgs) Handles tsExit.MouseEnter,
        tsSave.MouseEnter

        ' Swaps the built-in item tooltip for a balloon on the strip itself, reading the
        ' ToolTipText of the entered item through late binding.
        ToolStrip1.ShowItemToolTips = False
        ToolTip1.AutoPopDelay = 5000
        ToolTip1.IsBalloon = True
        ToolTip1.SetToolTip(ToolStrip1, sender.tooltiptext)
    End Sub

    Private Sub ToolStrip1_MouseMove(sender As Object, e As MouseEventArgs) Handles ToolStrip1.MouseMove
        ' Over neither button, or over empty space, the built-in item tooltips are restored and
        ' the balloon text is cleared.
        If ToolStrip1.GetItemAt(e.Location) IsNot tsExit AndAlso ToolStrip1.GetItemAt(e.Location) IsNot tsSave Then
            ToolStrip1.ShowItemToolTips = True
            ToolTip1.SetToolTip(ToolStrip1, "")
        End If
    End Sub

    Private Sub ToolTip1_Popup(sender As Object, e As PopupEventArgs) Handles ToolTip1.Popup
        ' Every popup is forced to 500x50, whatever the length of its text.
        e.ToolTipSize = New System.Drawing.Size(500, 50)
    End Sub
End Class
End Namespace
