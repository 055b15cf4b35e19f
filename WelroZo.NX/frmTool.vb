' Lets the user edit the mark colour, the input-area font and the editor type, and then applies
' them. On load the form is themed, placed under the mouse pointer, given rounded corners, and
' filled from the shared setting values. Any edit enables tsSave, which serves as the
' unsaved-changes flag that the closing prompt checks. Saving runs TekiyoSub, which saves the data
' through Frm1, writes the settings to the registry and reads them back. If the reread changes
' AreaCtr, it rebuilds the controls in Frm1.Panel2.
Namespace WelroZo.NX
Public Class frmTool
	''' <summary>
	''' Stays False until Shown, so Radio2_Click ignores the Click that ControlInitSub raises when
	''' it checks a button during load.
	''' </summary>
	Private loadSw          As Boolean = False
	''' <summary>
	''' Holds Radio2_0 and Radio2_1, so an index here equals the editor type number it stands for.
	''' </summary>
	Dim Radio2(1)          As RadioButton
	'------------------------------------------------------
	'　Ｆｏｒｍ　Ｌｏａｄ
	'------------------------------------------------------
	Private Sub frmTool_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Dim clsDark         As New LorraRia.DarkMode
		'
		clsDark.ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)
		' Opens the form 20 pixels below the mouse pointer.
		Me.Location = New Point(Cursor.Position.X, Cursor.Position.Y + 20)
		'
		CornerRoundSub(Me)
		' Must run before ControlInitSub, which indexes Radio2(EditorType) and would find an empty
		' slot otherwise.
		controlArrayDefineSub()
		'クラス用の変数初期値
		ControlInitSub()
	End Sub
	'------------------------------------------------------
	'　OAPP NX グラデーション処理(コントロールのpaint時に掛ける)：　Form
	'------------------------------------------------------
	Public Sub frmTool_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
		Dim clsGrad         As New LorraRia.Gradation

		clsGrad.ControlGradation(Me, e.Graphics, BaseMiddleColor, BaseLightColor, SystemColors.Control, 1)
	End Sub
	'------------------------------------------------------
	'　Ｆｏｒｍ　Ｓｈｏｗｎ
	'------------------------------------------------------
	Private Sub frmTool_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
		Me.GroupBox3.Select()
		' From here on, radio clicks count as edits.
		loadSw = True
	End Sub
	'------------------------------------------------------
	'　Ｆｏｒｍ　Ｃｌｏｓｉｎｇ
	'------------------------------------------------------
	Private Sub frmTool_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
		' Every edit handler enables tsSave, and ControlInitSub and TekiyoSub disable it, so an
		' enabled tsSave means there are changes that were not applied.
		If ToolStrip1.Items("tsSave").Enabled = True Then
			If MsgBox("更新されている項目を無視して終了してもいいですか？", MsgBoxStyle.YesNo, "徒然マイフレーズ") = MsgBoxResult.No Then
				e.Cancel = True
				Exit Sub
			End If
		End If
	End Sub
	'------------------------------------------------------
	'　KeyDown
	'------------------------------------------------------
	Private Sub frmTool_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		If e.KeyCode = Keys.Escape Then Me.Close()
	End Sub
	'------------------------------------------------------
	'　ToolStrip 選択時
	'------------------------------------------------------
	Private Sub ToolStrip1_MouseEnter(sender As Object, e As EventArgs) Handles tsExit.MouseEnter, tsSave.MouseEnter
		Me.Cursor = Cursors.Hand
	End Sub
	Private Sub ToolStrip1_MouseLeave(sender As Object, e As EventArgs) Handles tsExit.MouseLeave, tsSave.MouseLeave
		Me.Cursor = Cursors.Default
	End Sub
	Private Sub ToolStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked
		' tsExit closes the form through the Closing prompt, tsSave falls through to apply and
		' close, and any other item does nothing. TekiyoSub disables tsSave, so the Close after it
		' never prompts.
		Select Case e.ClickedItem.Name
			Case "tsExit"
				Me.Close()
				Exit Sub
			Case "tsSave"
			Case Else
				Exit Sub
		End Select
		'更新
		Call TekiyoSub()
		'終了
		Me.Close()
	End Sub
	'------------------------------------------------------
	'　色の選択
	'------------------------------------------------------
	Private Sub colorBtn_Click(sender As System.Object, e As System.EventArgs) Handles colorBtn.Click
		Dim clsColorDlg     As New LorraRia.ColorDialogClass(Label8.BackColor)

		' A result of 1 is taken as an accepted colour; any other result leaves the label and
		' tsSave unchanged.
		If clsColorDlg.ResultPro = 1 Then
			Label8.BackColor = clsColorDlg.newColorPro
			'
			ToolStrip1.Items("tsSave").Enabled = True
		End If

		clsColorDlg = Nothing
	End Sub
	'------------------------------------------------------
	'　フォントの選択
	'------------------------------------------------------
	Private Sub fontBtn1_Click(sender As System.Object, e As System.EventArgs) Handles fontBtn1.Click
		'
		Using font_dlg As New FontDialog()
			'存在しないフォントを選択した時、警告する("True"がデフォルト設定)
			font_dlg.FontMustExist = True
			'色を選択台に表示する("False"がデフォルト設定)
			font_dlg.ShowColor = False
			'取り消し線、下線、打ち消し線、などなどを選択台に表示する("True"がデフォルト設定)
			font_dlg.ShowEffects = False
			'選択できるフォントサイズの範囲
			font_dlg.MinSize = 8
			' Limits the sizes offered to the range 8 to 24.
			font_dlg.MaxSize = 24
			'コントロール上で"@"付きフォントを選択可能にする("True"がデフォルト設定)
			font_dlg.AllowVerticalFonts = False
			'固定ピッチフォント選択の許可("False"がデフォルト設定)
			font_dlg.FixedPitchOnly = False
			'ベクタフォント選択の許可("True"がデフォルト設定)
			font_dlg.AllowVectorFonts = True

			'デフォルト選択表示フォントの設定
			font_dlg.Font = New Font(TextBox1.Text, CSng(TextBox2.Text))

			'ダイアログを表示する
			If (font_dlg.ShowDialog() = DialogResult.OK) Then
				' The text boxes hold the values that RegistrySaveSub stores, and Label6 previews
				' them.
				TextBox1.Text = font_dlg.Font.Name
				TextBox2.Text = font_dlg.Font.Size
				Label6.Font = New Font(TextBox1.Text, CInt(TextBox2.Text))
				'
				ToolStrip1.Items("tsSave").Enabled = True
			End If
		End Using
	End Sub
	'------------------------------------------------------
	' Radio2_Click
	'------------------------------------------------------
	Private Sub Radio2_Click(ByVal sender As Object, ByVal e As EventArgs)
		If loadSw = False Then Exit Sub
		' Acts only on the button that became checked.
		If CType(sender, RadioButton).Checked = False Then Exit Sub

		' Takes the last character of the button name, so Radio2_0 gives 0 and Radio2_1 gives 1.
		EditorTypeWork = Strings.Right(CType(sender, RadioButton).Name, 1)
		'
		ToolStrip1.Items("tsSave").Enabled = True
	End Sub
	'------------------------------------------------------
	'　適用Sub
	'------------------------------------------------------
	Private Sub TekiyoSub()
		' Records AreaCtr before RegistryGetSub rereads the settings, so the comparison below
		' shows whether the reread changed the area count.
		Dim SelectedCtr     As Integer = AreaCtr
		Dim cnt             As Integer
		'---------------------------------------
		'　データ保存
		'---------------------------------------
		Frm1.DataSaveSub()
		'レジストリへの情報保存
		Call RegistrySaveSub()
		'レジストリの情報再読込
		RegistryGetSub()
		'
		If SelectedCtr <> AreaCtr Then
			'
			For cnt = 0 To UBound(RichTextBox1)
				' Removes each existing control from Frm1.Panel2 before ItemMaxDispSub and
				' DataReadSub rebuild the areas for the new count.
				Frm1.Panel2.Controls.Remove(RichTextBox1(cnt))
			Next
			For cnt = 0 To UBound(Border1)
				Frm1.Panel2.Controls.Remove(Border1(cnt))
			Next
			For cnt = 0 To UBound(mLabel1)
				Frm1.Panel2.Controls.Remove(mLabel1(cnt))
			Next
			'
			Call Frm1.ItemMaxDispSub()
			'---------------------------------------
			'　データ読込
			'---------------------------------------
			Frm1.DataReadSub()
			'----------
			Call Frm1.ResizeSub()
			'空データで起動した場合の対応
			If currentSheetPath = "" Then
				' When no sheet path is set, calls EnableChangeSub(False) after the rebuild.
				Frm1.EnableChangeSub(False)
			End If

		End If
		'
		For cnt = 0 To AreaCtr - 1
			'内容がクリアされている場合は、デフォルトのフォント設定にする
			If RichTextBox1(cnt).Text.Length = 0 Then
				' Empty areas get the default font that was just reread, so a font change shows at
				' once in the empty boxes.
				RichTextBox1(cnt).Font = New Font(fontName1, fontSize1)
			End If
		Next
		'MARKの色の読込
		MarkColor = Label8.BackColor
		'
		For cnt = 0 To AreaCtr - 1
			' Applies the new mark colour to the first AreaCtr labels, the same range the loop
			' above uses.
			mLabel1(cnt).BackColor = MarkColor
		Next
		'各ボタン、メニュー等の使用抑止
		ToolStrip1.Items("tsSave").Enabled = False
	End Sub
	'------------------------------------------------------
	'　適用時に、ユーザー情報を再設定
	'------------------------------------------------------
	Public Sub RegistrySaveSub()
		Const mySection As String = "Startup"
		' SaveSetting stores these values under the current user's Visual Basic program-settings
		' registry key, with this application name and section.
		Const appName As String = "WelroZo.NP"
		'-------------------------------------------
		'　フォント関連の更新
		'-------------------------------------------
		SaveSetting(appName, mySection, "fontName1", TextBox1.Text)
		SaveSetting(appName, mySection, "fontSize1", TextBox2.Text)
		'-------------------------------------------
		'　エディタの種別
		'-------------------------------------------
		SaveSetting(appName, mySection, "EditorType", CStr(EditorTypeWork))
		'-------------------------------------------
		'　マークの色
		'-------------------------------------------
		SaveSetting(appName, mySection, "MarkColor", CStr(ColorTranslator.ToWin32(Label8.BackColor)))
	End Sub

	'------------------------------------------------------
	'　Control初期値設定
	'------------------------------------------------------
	Private Sub ControlInitSub()
		'マークの色
		Label8.BackColor = MarkColor
		'"入力域のフォント（デフォルト値）"
		TextBox1.Text = fontName1
		TextBox2.Text = CStr(fontSize1)
		Label6.Font = New Font(fontName1, fontSize1)
		'エディタの形式
		Radio2(EditorType).Checked = True
		' Sets the working value to the current type, so saving without touching the radios writes
		' back the same value.
		EditorTypeWork = EditorType
		'
		ToolStrip1.Items("tsSave").Enabled = False
	End Sub
	'------------------------------------------------------
	'　各コントロールの配列への代入
	'------------------------------------------------------
	Private Sub controlArrayDefineSub()
		'ラジオボタン
		Radio2(0) = Radio2_0
		Radio2(1) = Radio2_1
		'
		AddHandler Radio2(0).Click, AddressOf Radio2_Click
		' The handlers are attached here instead of with Handles, so the array entries must be
		' assigned first.
		AddHandler Radio2(1).Click, AddressOf Radio2_Click
	End Sub
	'------------------------------------------------------
	'　フォームの角を丸くする
	'------------------------------------------------------
	Private Sub CornerRoundSub(ByRef Frm As Form)
		' The value is the width and height of each arc's bounding square, so every corner arc has
		' a radius of half this value, here 10 pixels.
		Dim radius          As Integer = 20
		Dim gPath           As New System.Drawing.Drawing2D.GraphicsPath()

		gPath.StartFigure()
		' The corners are added clockwise from the top-left, each as a 90-degree arc, with
		' straight edges between them.
		gPath.AddArc(New Rectangle(0, 0, radius, radius), 180.0F, 90.0F)
		gPath.AddLine(Frm.Width - radius, 0, radius, 0)
		gPath.AddArc(New Rectangle(Frm.Width - radius, 0, radius, radius), 270.0F, 90.0F)
		gPath.AddLine(Frm.Width, Frm.Height - radius, Frm.Width, radius)
		gPath.AddArc(New Rectangle(Frm.Width - radius, Frm.Height - radius, radius, radius), 0.0F, 90.0F)
		gPath.AddLine(radius, Frm.Height, Frm.Width - radius, Frm.Height)
		gPath.AddArc(New Rectangle(0, Frm.Height - radius, radius, radius), 90.0F, 90.0F)
		gPath.AddLine(0, Frm.Height - radius, 0, radius)
		gPath.CloseFigure()
		' Clipping the form to this region makes the area outside the rounded outline invisible
		' and ignore clicks.
		Frm.Region = New Region(gPath)
		gPath.Dispose()
	End Sub
	'------------------------------------------------------
	'　ツールチップ（マウス乗った時位出す奴）
	'------------------------------------------------------
	Private Sub ToolStrip1_MouseEnter_ToolTip(sender As Object, e As System.EventArgs) Handles tsExit.MouseEnter, tsSave.MouseEnter
		' Hides the strip's own item tooltips so they don't show with the balloon.
		ToolStrip1.ShowItemToolTips = False 'ToolStripのデフォルトのツールチップは抑止する
		ToolTip1.AutoPopDelay = 5000
		ToolTip1.IsBalloon = True
		' Shows the hovered item's ToolTipText as a balloon on the whole strip, and it stays for
		' up to 5 seconds.
		ToolTip1.SetToolTip(ToolStrip1, sender.tooltiptext)
	End Sub
	Private Sub ToolStrip1_MouseMove(sender As Object, e As MouseEventArgs) Handles ToolStrip1.MouseMove
		' Moving over the strip off its buttons restores the default tooltips and clears the balloon text.
		If ToolStrip1.GetItemAt(e.Location) IsNot tsExit AndAlso ToolStrip1.GetItemAt(e.Location) IsNot tsSave Then
			ToolStrip1.ShowItemToolTips = True 'ToolStripのデフォルトのツールチップを使う
			ToolTip1.SetToolTip(CType(sender, Control), "")
		End If
	End Sub
	Private Sub ToolTip1_Popup(ByVal sender As Object, ByVal e As System.Windows.Forms.PopupEventArgs) Handles ToolTip1.Popup
		' Gives every balloon a fixed size of 500 by 50 pixels, whatever its text.
		e.ToolTipSize = New Size(500, 50)
	End Sub
End Class
End Namespace
