' Restores and saves the main memo window's state through VB registry settings under the
' "TALNOREL_Diary.NP" key. Load reads geometry, the last open memo key and print settings before
' the controls are built and styled. Shown then selects either the remembered memo or the root
' folder, and starts the autosave timer. Minimizing hides the window behind a tray icon, and the
' tray handlers bring it back using the state that Resize last recorded. Closing writes the
' settings back and closes a help form if one is open.
Imports System.Reflection
Namespace SyviLia.NX

Partial Public Class Form1
	Inherits System.Windows.Forms.Form

#Region "フィールド"

#End Region

#Region "コントロール"
	Public WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
#End Region

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The current position is the fallback, so the first run keeps the designer position, and
        ' a saved -8 becomes 0 on the next lines.
        Dim lx = CInt(GetSetting("TALNOREL_Diary.NP", "Memo", "Left", CStr(Me.Left)))
        Dim lt = CInt(GetSetting("TALNOREL_Diary.NP", "Memo", "Top", CStr(Me.Top)))
        'デスクトップからはみ出なくする
        Me.Left = CInt(IIf(lx < 0, 0, lx))
        Me.Top = CInt(IIf(lt < 0, 0, lt))
        Me.Width = CInt(GetSetting("TALNOREL_Diary.NP", "Memo", "Width", "600"))
        Me.Height = CInt(GetSetting("TALNOREL_Diary.NP", "Memo", "Height", "560"))
        TreeView1.Width = CInt(GetSetting("TALNOREL_Diary.NP", "Memo", "TreeView1_Width", CStr(TreeView1.Width)))
        memoOpenKey = GetSetting("TALNOREL_Diary.NP", "Memo", "memoOpenKey", "")
        ' Applies the saved paper size, orientation and margins to PrintDocument1 before any
        ' printing can happen.
        Print_RegistrySub("Get")

        Me.SetStyle(ControlStyles.ResizeRedraw, True)

        ControlInitSub()

		designSetSub()		'各コントロールのフォントやサイズを一括設定

        ' Dark mode is applied after designSetSub, and Label2 is coloured after the dark-mode
        ' call, so DarkGray is the colour it is left with here.
        DarkMode = CBool(GetSetting("TALNOREL_Diary.NP", "StartUp", "DarkMode", "False"))
        Dim DarkModeNew As New LorraRia.DarkMode
        DarkModeNew.ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)

        Label2.BackColor = Color.DarkGray

        Me.memoFolderInitDispSub()	'フォルダ一覧を作成して表示
		updateMemoSw = False
		currentMemoPath = ""
		' Runs last, once the memo font fields are in place.
		defaultLineHeight = GetLineHeightFunction(memoFontName2, memoFontSize2)
	End Sub

	Private Sub Form1_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
		' Shown runs after Load, so the folder tree built by memoFolderInitDispSub already exists;
		' Nodes(0) must be present or both branches fail.
		If memoOpenKey <> "" Then
			Me.allNodeRecursiveSub2(TreeView1.Nodes(0))
        Else
            ' With no remembered memo, False is passed to EnableChangeSub and the root folder's
            ' path is shown in the status bar.
            EnableChangeSub(False)
            TreeView1.SelectedNode = TreeView1.Nodes(0)
            ssLabel1.Text = GetFullPath("folder", TreeView1.Nodes(0))
		End If
		LoadSw = True

		'自動保存の設定
		If autoSaveInterval > 0 Then
			' The timer ticks every 5 seconds, while autoSaveTimer holds the full countdown in
			' milliseconds, e.g. autoSaveInterval 3 gives 3*60*1000 = 180000. Autosave is skipped
			' when the interval is 0 or below.
			Timer1.Interval = 5000
			Timer1.Enabled = True

			autoSaveTimer = autoSaveInterval * 60 * 1000
			ssLabel2.Text = "自動保存まで" & CStr(autoSaveInterval) & "分"
		End If
	End Sub

	'**************************************************************
	'	テキストボックスの内容全体または特定の行に縦線を描く
	'**************************************************************
	Public Sub Panel2_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Panel2.Paint

        '制御文字を透過表示（赤文字)
        ControlCharacterDrawSub()

        ' The grid is drawn only when GridFlag is exactly 1, which is the value saved on close.
        If GridFlag = 1 Then GridDrawEngineSub(RichTextBox1, memoFontName2, memoFontSize2, 2, 8)
    End Sub




	Private Sub Form1_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize
		Select Case WindowState
			Case FormWindowState.Minimized
				' 非表示
				Me.Visible = False
				NotifyIcon1.Visible = True
				NotifyIcon1.BalloonTipTitle = "徒然メモ.NXからのお知らせ"
				NotifyIcon1.BalloonTipText = "ウィンドウサイズが最小化されました。" & vbCrLf &
										  "このアイコンをクリックすると元のサイズに戻ります。"
				NotifyIcon1.BalloonTipIcon = ToolTipIcon.Info
				NotifyIcon1.ShowBalloonTip(5000)
			Case Else
				' Records Normal or Maximized as an integer so NotifyReturnSub can restore it. A
				' minimize never overwrites it.
				WindowStateSave = CInt(WindowState)
		End Select

		' Repaints the overlay drawn in Panel2_Paint at the new size.
		Panel2.Invalidate()
	End Sub

	Private Sub Form1_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
		Try
            ' Runs first inside the Try, so an exception here skips every setting save below.
            encryptSub(RichTextBox1)        '念のため暗号化してセーブ

            ' Bounds are saved only in the Normal state, so maximized or minimized sizes never
            ' replace the restorable size.
            If Me.WindowState = FormWindowState.Normal Then
                SaveSetting("TALNOREL_Diary.NP", "Memo", "Left", CStr(IIf(Me.Left < 0, "0", CStr(Me.Left))))
                SaveSetting("TALNOREL_Diary.NP", "Memo", "Top", CStr(IIf(Me.Top < 0, "0", CStr(Me.Top))))
                SaveSetting("TALNOREL_Diary.NP", "Memo", "Width", CStr(Me.Width))
                SaveSetting("TALNOREL_Diary.NP", "Memo", "Height", CStr(Me.Height))
            End If
            SaveSetting("TALNOREL_Diary.NP", "Memo", "TreeView1_Width", CStr(TreeView1.Width))
            SaveSetting("TALNOREL_Diary.NP", "Memo", "memoOpenKey", memoOpenKey)
            SaveSetting("TALNOREL_Diary.NP", "Memo", "GridFlag", CStr(GridFlag))

            'バージョン
            Dim AsmVersion As String
            AsmVersion = System.Diagnostics.FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly().Location).FileVersion
            SaveSetting("TALNOREL_Diary.NP", "Memo", "Version", Strings.Left(AsmVersion, InStrRev(AsmVersion, ".") - 1))

            NotifyIcon1.Visible = False

            PrintDocument1.Dispose()

        Catch ex As Exception
            MsgBox("ウィンドウをクローズしている最中に異常が発生しました。" & vbCrLf & vbCrLf & ex.ToString, MsgBoxStyle.Critical, "徒然メモ")
		End Try

		'他のフォームも終了
		For Each f As Form In Application.OpenForms
            ' Exit Sub follows the Close so the loop stops enumerating OpenForms right after that
            ' form is closed.
            If f.Name = "frmHelp" Then
                f.Close()
                Exit Sub
            End If
        Next f
	End Sub


	Private Sub Print_RegistrySub(ByRef Syori As String)	'レジストリ読み込み/登録

		' Only "Get" and "Save" do anything; any other value is ignored.
		Select Case Syori
			Case "Get"
				PaperName = GetSetting("TALNOREL_Diary.NP", "Memo", "PaperName", PrintDocument1.DefaultPageSettings.PaperSize.PaperName)
				' If no printer paper size has the saved name, the current paper size stays in
				' place.
				For Each ps As Printing.PaperSize In PrintDocument1.PrinterSettings.PaperSizes
					If ps.PaperName = PaperName Then
						PrintDocument1.DefaultPageSettings.PaperSize = ps
						Exit For
					End If
				Next ps
				PrintDocument1.DefaultPageSettings.Landscape = CBool(GetSetting("TALNOREL_Diary.NP", "Memo", "LandScp", CStr(False)))
				' Margins are in hundredths of an inch, and each missing value defaults to 0.
				PrintDocument1.DefaultPageSettings.Margins.Top = CInt(GetSetting("TALNOREL_Diary.NP", "Memo", "marginTop", "0"))
				PrintDocument1.DefaultPageSettings.Margins.Bottom = CInt(GetSetting("TALNOREL_Diary.NP", "Memo", "marginBottom", "0"))
				PrintDocument1.DefaultPageSettings.Margins.Left = CInt(GetSetting("TALNOREL_Diary.NP", "Memo", "marginLeft", "0"))
				PrintDocument1.DefaultPageSettings.Margins.Right = CInt(GetSetting("TALNOREL_Diary.NP", "Memo", "marginRight", "0"))
			Case "Save"
				SaveSetting("TALNOREL_Diary.NP", "Memo", "marginTop", CStr(PrintDocument1.DefaultPageSettings.Margins.Top))
				SaveSetting("TALNOREL_Diary.NP", "Memo", "marginBottom", CStr(PrintDocument1.DefaultPageSettings.Margins.Bottom))
				SaveSetting("TALNOREL_Diary.NP", "Memo", "marginLeft", CStr(PrintDocument1.DefaultPageSettings.Margins.Left))
				SaveSetting("TALNOREL_Diary.NP", "Memo", "marginRight", CStr(PrintDocument1.DefaultPageSettings.Margins.Right))
				SaveSetting("TALNOREL_Diary.NP", "Memo", "LandScp", CStr(PrintDocument1.DefaultPageSettings.Landscape))
				SaveSetting("TALNOREL_Diary.NP", "Memo", "PaperName", CStr(PrintDocument1.DefaultPageSettings.PaperSize.PaperName))
		End Select
	End Sub
	Private Sub NotifyIcon1_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseUp
		' Only a left-button release restores the window; the other buttons are left to the icon's
		' context menu.
		If e.Button = Windows.Forms.MouseButtons.Left Then NotifyReturnSub(0)
	End Sub
	Private Sub cmNotifyReturn_Click(sender As System.Object, e As System.EventArgs) Handles cmNotifyReturn.Click
		NotifyReturnSub(0)
	End Sub
	Private Sub cmNotifyMax_Click(sender As System.Object, e As System.EventArgs) Handles cmNotifyMax.Click
		NotifyReturnSub(1)
	End Sub
	Private Sub cmNotifyClose_Click(sender As System.Object, e As System.EventArgs) Handles cmNotifyClose.Click
		' The icon is hidden before closing so it does not stay in the tray after the form goes
		' away.
		NotifyIcon1.Visible = False
		Me.Close()
	End Sub

	Private Sub NotifyReturnSub(ByVal wSize As Integer)	' wSize = 0:元のサイズ  = 1:最大化

		' Acts only while the tray icon is showing, i.e. after Resize has hidden the form, so
		' repeated clicks do nothing.
		If NotifyIcon1.Visible Then
			Me.Visible = True
			NotifyIcon1.Visible = False
			If wSize = 0 Then
				' wSize 0 restores the state saved by Resize; any other value maximizes.
				Me.WindowState = CType(WindowStateSave, FormWindowState)
			Else
				Me.WindowState = FormWindowState.Maximized
			End If
		End If
	End Sub
End Class
End Namespace
