Imports LorraRia
Namespace QuaroRo.NX

''' <summary>
''' 環境設定 of the all-photos viewer (frmNormalView): the slide show's interval, per day or per photo,
''' and the one font the day's diary is shown in. Kept under TALNOREL_Diary.NP\NormalView, where
''' frmNormalView.RegistryGetSub1 reads them.
''' </summary>
Public Class frmTool1
    ''' <summary>
    ''' Stays False until Shown, so the change events raised while Load fills the controls do not
    ''' enable the save button.
    ''' </summary>
    Dim loadSw As Boolean = False
    ''' <summary>
    ''' The font picked here, stored by tsSave. Kept by name, because a font this machine lacks reads
    ''' back from Font.Name as the one it falls back to.
    ''' </summary>
    Dim fontNameWork As String
    Dim fontSizeWork As Integer

    Private Sub frmTool1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim obj As New DarkMode
        obj.ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)

        ' Up and left of the cursor, which is on the viewer's bottom tool strip.
        Me.Location = New Point(Cursor.Position.X - Me.Width, Cursor.Position.Y - Me.Height - 30)
        CornerRoundSub(Me)

        '「スライドショー」ピッチコンボ
        Combo1.Items.Clear()
        For dC = 3 To 30
            Combo1.Items.Add(CStr(dC))
        Next
        Combo1.Text = CStr(dispCycle)
        ' dispTime 0 shows each day dispCycle seconds; otherwise dispCycle seconds per photo.
        If dispTime = 0 Then
            Radio1_0.Checked = True
        Else
            Radio1_1.Checked = True
        End If

        '日記のフォント
        FontLabelSetSub(fontName1, fontSize1)
        tsSave.Enabled = False
    End Sub

    Public Sub frmTool1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        Dim obj As New Gradation
        obj.ControlGradation(Me, e.Graphics, BaseMiddleColor2, BaseLightColor, SystemColors.Control, 3)
    End Sub

    Private Sub frmTool1_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        Combo1.Select()
        loadSw = True
    End Sub

    Private Sub frmTool1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' An enabled save button means there are unapplied changes.
        If tsSave.Enabled Then
            If MsgBox("更新されていない設定があります。終了してもいいですか？", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "徒然Diary.NX") =
            MsgBoxResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub frmTool1_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub ToolStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked
        Select Case (e.ClickedItem.Name)
            Case "tsExit"
                Me.Close()
            Case "tsSave"
                '変数へ設定
                dispCycle = CInt(Combo1.Text)
                dispTime = IIf(Radio1_0.Checked, 0, 1)
                fontName1 = fontNameWork
                fontSize1 = fontSizeWork
                '「設定」内容を「レジストリ」へ保存
                SaveSetting("TALNOREL_Diary.NP", "NormalView", "dispCycle", CStr(dispCycle))
                SaveSetting("TALNOREL_Diary.NP", "NormalView", "dispTime", CStr(dispTime))
                SaveSetting("TALNOREL_Diary.NP", "NormalView", "fontName1", fontName1)
                SaveSetting("TALNOREL_Diary.NP", "NormalView", "fontSize1", CStr(fontSize1))
                tsSave.Enabled = False
                ' The day shown is written again in the new font.
                fmNormalView.DiaryEditSub()
                Me.Close()
        End Select
    End Sub

    Private Sub Setting_Changed(sender As Object, e As EventArgs) Handles Combo1.SelectedIndexChanged, Radio1_0.CheckedChanged
        If loadSw Then
            tsSave.Enabled = True
        End If
    End Sub

    '------------------------------------------------------
    '　フォントの選択
    '------------------------------------------------------
    Private Sub fontBtn1_Click(sender As System.Object, e As System.EventArgs) Handles fontBtn1.Click
        Using font_dlg As New FontDialog()
            font_dlg.FontMustExist = True
            font_dlg.ShowColor = False
            font_dlg.ShowEffects = False
            font_dlg.MinSize = 8
            font_dlg.MaxSize = 24
            font_dlg.AllowVerticalFonts = False
            font_dlg.Font = New Font(fontNameWork, fontSizeWork)
            If font_dlg.ShowDialog() = DialogResult.OK Then
                ' Sizes are kept as whole points (fontSize1 is an Integer).
                FontLabelSetSub(font_dlg.Font.Name, CInt(font_dlg.Font.Size))
                tsSave.Enabled = True
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Label6 shows the picked font's name and size in that font.
    ''' </summary>
    Private Sub FontLabelSetSub(ByVal fName As String, ByVal fSize As Integer)
        fontNameWork = fName
        fontSizeWork = fSize
        Label6.Font = New Font(fName, fSize)
        Label6.Text = fName & " " & fSize & "pt"
    End Sub
End Class
End Namespace
