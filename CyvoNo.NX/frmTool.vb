' A small settings form that pops up next to the cursor and edits two values: the Popup1 check
' state and the sPosition choice among three option buttons. It enables SaveBtn when any of these
' change, but only after loading has finished, guarded by loadSw. Saving writes the values with
' SaveSetting and then rebuilds and redisplays the grid on fmList. Closing with unsaved changes
' asks for confirmation.
Namespace CyvoNo.NX
Public Class frmTool
    ''' <summary>
    ''' Stays False while Load sets the controls, so the changes made there do not count as user
    ''' edits.
    ''' </summary>
    Private loadSw As Boolean = False

    Private Sub frmTool_Load(ByVal sender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Load
        Call New LorraRia.DarkMode().ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseMiddleColor2)
        ' Centres the form horizontally on the cursor and places its bottom edge 32 pixels above
        ' it. For example, with a width of 300 and the cursor at X=500, Left is 350.
        Location = New Point(CInt(System.Windows.Forms.Cursor.Position.X - Me.Width / 2), System.Windows.Forms.Cursor.Position.Y - Me.Height - 32)
        CornerRoundSub(Me)
        Check2.CheckState = CType(Popup1, CheckState)
        ' Any sPosition value other than 0, 1 or 2 leaves no option checked.
        Select Case sPosition
            Case 0
                Option1.Checked = True
            Case 1
                Option2.Checked = True
            Case 2
                Option3.Checked = True
        End Select
        ToolTipTextSub()
        SaveBtn.Enabled = False
        ' Set last, after every control has its initial value.
        loadSw = True
    End Sub

    Public Sub frmLTool_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles Me.Paint
        Dim grad As New LorraRia.Gradation
        grad.ControlGradation(Me, e.Graphics, BaseMiddleColor, BaseLightColor, SystemColors.Control, 1)
    End Sub

    Private Sub frmTool_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' These two values are deleted on every close attempt, before the confirmation, so they
        ' are gone even if the user cancels.
        Dim regKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\VB and VBA Program Settings\TALNOREL_Diary.NP\cWeather1", True)
        If regKey IsNot Nothing Then
            ' Passing False means no error is raised when the value does not exist.
            regKey.DeleteValue("bgColor1", False)
            regKey.DeleteValue("foreColor1", False)
            regKey.Close()
        End If
        ' An enabled SaveBtn is the only sign of unsaved changes. Answering No sets Cancel and
        ' keeps the form open.
        If SaveBtn.Enabled AndAlso MsgBox("更新されていない設定があります。終了しても良いですか？", MsgBoxStyle.YesNo, "徒然Diary.NX") = MsgBoxResult.No Then
            e.Cancel = True
        End If
    End Sub

    Private Sub Check2_CheckStateChanged(ByVal sender As Object, ByVal eventArgs As EventArgs) Handles Check2.CheckStateChanged
        If loadSw Then
            SaveBtn.Enabled = True
        End If
    End Sub

    Private Sub Option1_CheckedChanged(ByVal sender As Object, ByVal eventArgs As EventArgs) Handles Option1.CheckedChanged
        If loadSw Then
            SaveBtn.Enabled = True
        End If
    End Sub

    Private Sub Option2_CheckedChanged(ByVal sender As Object, ByVal eventArgs As EventArgs) Handles Option2.CheckedChanged
        If loadSw Then
            SaveBtn.Enabled = True
        End If
    End Sub

    Private Sub Option3_CheckedChanged(ByVal sender As Object, ByVal eventArgs As EventArgs) Handles Option3.CheckedChanged
        If loadSw Then
            SaveBtn.Enabled = True
        End If
    End Sub

    Private Sub CloseBtn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CloseBtn.Click
        Close()
    End Sub

    Private Sub SaveBtn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SaveBtn.Click
        TekiyoSub()
    End Sub

    Private Sub frmTool_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Close()
        End If
    End Sub

    Private Sub TekiyoSub()
        ' CheckState converts to 0, 1 or 2 (Unchecked, Checked, Indeterminate) and is stored as
        ' text.
        SaveSetting("TALNOREL_Diary.NP", "cWeather1", "Popup1", CStr(CInt(Check2.CheckState)))
        If Option1.Checked Then
            ' The three checks are independent. Radio buttons normally leave one checked, so only
            ' one value is written.
            SaveSetting("TALNOREL_Diary.NP", "cWeather1", "sPosition", "0")
        End If
        If Option2.Checked Then
            SaveSetting("TALNOREL_Diary.NP", "cWeather1", "sPosition", "1")
        End If
        If Option3.Checked Then
            SaveSetting("TALNOREL_Diary.NP", "cWeather1", "sPosition", "2")
        End If
        ' Runs after the values are written, so it sees the saved settings.
        RegistryGetSub()
        SaveBtn.Enabled = False
        ' The grid stays hidden while it is reinitialised and refilled, and is shown again only
        ' after WeatherDispSub finishes.
        fmList.DataGridView1.Visible = False
        fmList.DataGridViewInitSub()
        fmList.WeatherDispSub()
        fmList.DataGridView1.Visible = True
    End Sub

    Private Sub ToolTipTextSub()
        ToolTip1.SetToolTip(Option1, "最初に表示した際､先頭（１日）に位置付ける")
        ToolTip1.SetToolTip(Option2, "最初に表示した際､当日に位置付ける")
        ToolTip1.SetToolTip(Option3, "最初に表示した際､最終日に位置付ける")
        ToolTip1.SetToolTip(Check2, "日記をポップアップ表示できるようにする")
    End Sub
End Class
End Namespace
