' Lets the user crop a photo and returns the result to the caller. The constructor clones the
' passed image, reads settings and then shows the form modally. Load fits a second working copy
' (curImage) into PictureBox1 and sets the yellow frame to cover the whole box. The mouse handlers
' move the frame's edges or corners, pan or zoom the box, and mnTrimmingSub cuts the framed area
' out of curImage using the zoom ratio. The frame fields x1..y2, Zooms, borderPos and the flags
' MouseState, TrimmingSw and TrimedSw are shared by all handlers. Several handlers share
' PictureBox1's MouseDown, MouseMove and MouseUp events, and these flags keep cropping and panning
' apart.
Option Explicit On

Imports System.Windows.Forms
Imports LorraRia
Imports BrineDor.NX.Module1
Imports TRZR_Help.NX
Namespace BrineDor.NX

Public Class frmTrimming
#Region " Property(Public procedure) "
	'（未更新判定）
	Private UpdateFlag As Boolean
	''' <summary>
	''' True only after the user chose tsSave. The caller reads it once ShowDialog in the
	''' constructor has returned, to decide whether to use imageLink.
	''' </summary>
	Public ReadOnly Property updateLink() As Boolean
		Get
			Return UpdateFlag
		End Get
	End Property
	'（写真データリンク）
	Private srcImage As Image
	Private curImage As Image
	''' <summary>
	''' On each read, copies the Exif data from the untouched srcImage into curImage, then returns
	''' curImage itself, the same object PictureBox1 displays.
	''' </summary>
	Public ReadOnly Property imageLink() As Image
		Get
			'EXIF情報を表示写真に反映
			Dim ExifInfo As New ExifInfo
			ExifInfo.SetAllExifInfo(srcImage, curImage)
			Return curImage
		End Get
	End Property

#End Region

#Region " Property(Private procedure) "
	'（ロード完了）
	Private loadSw As Boolean = False
	'（描画関連変数）
	Private MouseState As Boolean = False     'マウス操作中FLG
	''' <summary>
	''' Records which part of the frame is under the pointer: 0 none, 1 top, 2 right, 3 bottom, 4
	''' left, 5 top-left, 6 top-right, 7 bottom-right, 8 bottom-left. MouseMove_1 writes it, and
	''' MouseDown and MouseMove_2 read it.
	''' </summary>
	Private borderPos As Integer = 0
	''' <summary>
	''' x1..y2 are PictureBox1 client pixels, not image pixels. mnTrimmingSub converts them with
	''' Zooms.
	''' </summary>
	Private x1 As Integer = 0                 '範囲の左辺
	Private y1 As Integer = 0                 '範囲の上辺
	Private x2 As Integer = 0                 '範囲の右辺
	Private y2 As Integer = 0                 '範囲の下辺
	''' <summary>
	''' Display width as a percentage of image width. For example, an 800 px box showing a 4000 px
	''' image gives 20.
	''' </summary>
	Private Zooms As Single = 100             'ズーム率(%)
	''' <summary>
	''' Set by a crop and cleared by tsOriginal. It enables tsSave in TrimmingInitSub and triggers
	''' the unsaved-close question in Closing.
	''' </summary>
	Private TrimedSw As Boolean
	'(ﾄﾘﾐﾝｸﾞ実行済SW)
	Private TrimmingSw As Boolean
	'(ﾄﾘﾐﾝｸﾞ操作中SW)
	Private PhotoType As Integer
	'（写真種別）
	Private PhotoIdx As Integer
	'（写真インデックス）
	Private XmlExistSw As Boolean
	'（ＸＭＬファイル存在SW）

#End Region

#Region " New "
	''' <summary>
	''' srcImage is a clone, so cropping never alters the caller's image. tsOriginal rebuilds
	''' curImage from it.
	''' </summary>
	Sub New(ByVal PhotoTypeLink As Integer, ByVal PhotoIdxLink As Integer, ByVal OriginalImageLink As Image, ByVal XmlExistSwLink As Boolean)
		' この呼び出しは、Windows フォーム デザイナで必要です。
		InitializeComponent()

		' 初期化コードを InitializeComponent() 呼び出しの後に追加します。
		srcImage = CType(OriginalImageLink.Clone, Image)
		PhotoType = PhotoTypeLink
		PhotoIdx = PhotoIdxLink
		XmlExistSw = XmlExistSwLink
		'レジストリ(ユーザ設定項目)読込
		CommonRegistryGetSub()
		CommonInitializeSub(Me)
		' Because the dialog is shown inside the constructor, Load, Shown and Closing all run
		' before New returns. The caller then reads the properties on a closed form.
		ShowDialog()
	End Sub

#End Region


#Region "Form handling procedures"

#Region " Event procedure "

	''' <summary>
	''' 初期処理
	''' </summary>
	''' <param name="sender"></param>
	''' <param name="e"></param>
	''' <remarks></remarks>
	Private Sub frmTrimming_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		'レジストリ(ユーザ設定項目)読込
		Dim regist As String = GetSetting("TALNOREL_Diary.NP", "StartUp", "DarkMode", False.ToString)
		' The stored string is "True" or "False", and a missing value defaults to False. DarkMode
		' is not declared in this class. It is set here and later picks the SsLabel31 colours.
		DarkMode = CBool(regist)
		Dim setcolor As New LorraRia.DarkMode
		setcolor.ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)
		If DarkMode Then
			CloseBtn.BackColor = BaseMiddleColor2
		End If

		'画像データの取得
		curImage = CType(srcImage.Clone, Image)
		'アスペクト比を保った表示を行うにはPictureBoxのSizeModeプロパティをZoomに設定
		PictureBox1.SizeMode = PictureBoxSizeMode.Zoom
		'初期処理
		UpdateFlag = False
		' tsSave stays disabled until a crop exists. TrimmingInitSub later re-derives it from
		' TrimedSw.
		tsSave.Enabled = False
		tsOriginal.Enabled = False
		TrimedSw = False
		ssLabel1.Text = ""
		ssLabel2.Text = ""
		ssLabel3.Text = ""
		ssLabel4.Text = ""
		ssLabel5.Text = ""
		ssLabel6.Text = ""
		SsLabel7.Text = ""
		SsLabel31.Text = ""
		'最終処理確認パネル
		CautionPanel.BackColor = BaseLightColor
		CautionLabel.Text = "この処理を行うと次の３種類の情報が取り消されます。" & vbCrLf
		CautionLabel.Text &= "①マウスホイール操作により拡大縮小した写真のサイズ" & vbCrLf
		CautionLabel.Text &= "②マウスドラッグ操作により移動した写真の位置" & vbCrLf
		CautionLabel.Text &= "③写真上に描画した文字列"
		' The panel stays hidden here, and Shown decides whether to display it. The window bounds
		' are restored before the fit below, because the fit and centring use Panel1's size.
		CautionPanel.Visible = False
		'レジストリ(ウィンドウ位置・大きさ)呼込
		frmTrimming_RegistrySub("Get")
		'拡大画像の表示ズームと表示位置のセットアップ
		PhotoFitAndLocationSub()
		'トリミング関連ツールのセットアップ
		TrimmingInitSub()

	End Sub

	''' <summary>
	''' フォームサイズ変更
	''' </summary>
	''' <param name="sender">オブジェクト</param>
	''' <param name="e">イベント</param>
	''' <remarks></remarks>
	Private Sub frmTrimming_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize

		'ロードが正常に終了していればの話だが
		If loadSw Then
			'拡大画像の表示位置のセットアップ
			PictureBox1.Location = New Point((Panel1.Width - PictureBox1.Width) \ 2, (Panel1.Height - PictureBox1.Height) \ 2)
			'トリミング関連ツールのセットアップ
			TrimmingInitSub()

		End If
	End Sub

	''' <summary>
	''' 描画
	''' </summary>
	''' <param name="sender">オブジェクト</param>
	''' <param name="e">イベント</param>
	''' <remarks></remarks>
	Private Sub PictureBox1_Paint(ByVal sender As Object, _
								  ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint
		'マウスドラッグによる範囲指定中の場合
		If x1 >= 0 And x2 > x1 And y2 > y1 Then
			'外枠を描く
			Dim myPen As New Pen(Color.Yellow, 3)
			' Inset keeps the 3 px line inside the rectangle. Without it, the default frame
			' (0,0)-(W-1,H-1) would lose half its width outside the box.
			myPen.Alignment = Drawing2D.PenAlignment.Inset
			e.Graphics.DrawRectangle(myPen, New Rectangle(x1, y1, x2 - x1, y2 - y1))
			myPen.Dispose()
			'頂点に屈曲マークを描く
			Dim myPen2 As New Pen(Color.Yellow, 7)
			Dim points() As Point
			' Each corner mark is a 7 px polyline whose arms are about 40 px long, pulled 1–2 px
			' inward. For the top-left mark: (x1+1,y1+41) to (x1+1,y1+1) to (x1+40,y1+1).
			points = {New Point(x1 + 1, y1 + 40 + 1), New Point(x1 + 1, y1 + 1), New Point(x1 + 40, y1 + 1)}
			e.Graphics.DrawLines(myPen2, points)
			points = {New Point(x2 - 40, y1 + 1), New Point(x2 - 2, y1 + 1), New Point(x2 - 2, y1 + 40)}
			e.Graphics.DrawLines(myPen2, points)
			points = {New Point(x2 - 2, y2 - 40), New Point(x2 - 2, y2 - 2), New Point(x2 - 40, y2 - 2)}
			e.Graphics.DrawLines(myPen2, points)
			points = {New Point(x1 + 40, y2 - 2), New Point(x1 + 1, y2 - 2), New Point(x1 + 1, y2 - 40)}
			e.Graphics.DrawLines(myPen2, points)
			myPen2.Dispose()
			'トリミング範囲以外を暗く変える
			Dim myBrush As New SolidBrush(Color.FromArgb(100, 200, 200, 100))
			' Four strips tile everything outside the frame without overlap: full-height left of
			' x1, above y1 between x1 and x2, below y2 between x1 and x2, and full-height right of
			' x2. Each is tinted with a translucent brush.
			e.Graphics.FillRectangle(myBrush, 0, 0, x1, PictureBox1.Height)
			e.Graphics.FillRectangle(myBrush, x1, 0, x2 - x1, y1)
			e.Graphics.FillRectangle(myBrush, x1, y2, x2 - x1, PictureBox1.Height - y2)
			e.Graphics.FillRectangle(myBrush, x2, 0, PictureBox1.Width - x2, PictureBox1.Height)
			myBrush.Dispose()
		End If

	End Sub

	''' <summary>
	''' ステータスバーのグラデーション描画
	''' </summary>
	''' <param name="sender"></param>
	''' <param name="e"></param>
	Public Sub StatusStrip1_Paint(sender As Object, e As PaintEventArgs) Handles StatusStrip1.Paint, StatusStrip2.Paint
		Dim grad As New Gradation
		' The same gradient handler serves both status strips, so sender must be cast instead of
		' naming a strip.
		grad.ControlGradation(CType(sender, StatusStrip), e.Graphics, BaseMiddleColor, BaseLightColor, SystemColors.Control, 2)
	End Sub

	''' <summary>
	''' 表示処理
	''' </summary>
	''' <param name="sender"></param>
	''' <param name="e"></param>
	Private Sub frmTrimming_Shown(sender As Object, e As EventArgs) Handles Me.Shown
		'描画の初期化(最前面への移動・消去)
		PictureBox1.Invalidate()
		'メッセージパネルの表示判断
		If PhotoType = 1 _
		 AndAlso XmlExistSw = True Then
			'メッセージパネルの表示条件
			'・日記データのトリミングである　且つ
			'・対象の日記データはカレンダーに登録された状態である
			CautionPanel.Location = New Point((Panel1.Width - CautionPanel.Width) \ 2, (Panel1.Height - CautionPanel.Height) \ 2)
			' Shown only when PhotoType is 1 and XmlExistSw is set. Disabling tsExit and the
			' control box forces the user to dismiss the panel with CloseBtn or Esc. KeyPress and
			' Closing also treat a disabled tsExit as "operation in progress".
			CautionPanel.Visible = True
			tsExit.Enabled = False
			ControlBox = False
		End If
		'ロードが正常に終了していればの話だが
		loadSw = True
	End Sub

	''' <summary>
	''' フォームクローズ前確認
	''' </summary>
	''' <param name="sender"></param>
	''' <param name="e"></param>
	Private Sub frmTrimming_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
		'未保存クローズの場合を確認
		If UpdateFlag = False And TrimedSw Then
			' This branch runs when a crop was done but tsSave was not used, and answering No
			' cancels the close. When the user answers Yes, neither the window bounds are saved
			' nor the help form closed, since those steps sit in the Else branch.
			If MsgBox("トリミングが実行済みです。保存せずに終了してもいいですか？", _
				MsgBoxStyle.Question + MsgBoxStyle.YesNo, "徒然Diary.NX") = _
				MsgBoxResult.No Then
				'キャンセル
				e.Cancel = True
			End If
		Else
			'トリミング操作の途中か
			If Not tsExit.Enabled Then
				' tsExit is disabled while a dragged frame awaits Enter/Esc or while the caution
				' panel is up, so the close is refused in those states.
				MsgBox("トリミング操作の途中のためこの操作はできません", _
					MsgBoxStyle.Critical, "徒然Diary.NX")
				e.Cancel = True
				Exit Sub
			End If
			'保存して閉じる場合それ以外
			'レジストリ(ウィンドウ位置・大きさ)書込
			frmTrimming_RegistrySub("Save")
			'ヘルプウィンドウが開かれていればそれは閉じる
			For Each openForm As Form In Application.OpenForms
				' Closing a form changes Application.OpenForms during the loop. Leaving at once
				' avoids continuing the enumeration.
				If openForm.Name = "frmHelp" Then
					openForm.Close()
					Exit Sub
				End If
			Next
		End If

	End Sub

	''' <summary>
	''' メッセージパネルの「閉じる」ボタンをクリック
	''' </summary>
	''' <param name="sender"></param>
	''' <param name="e"></param>
	Private Sub CloseBtn_Click(sender As Object, e As EventArgs) Handles CloseBtn.Click
		'メッセージパネルを閉じる
		CautionPanel.Visible = False
		' Restores the same state as the Esc branch in KeyPress, which returns KeyPress to its
		' "enabled" mode.
		tsExit.Enabled = True
		ControlBox = True
	End Sub

	''' <summary>
	''' 表示写真上をマウス移動中 (トリミング領域指定)
	''' </summary>
	''' <param name="sender">オブジェクト</param>
	''' <param name="e">イベント</param>
	''' <remarks></remarks>
	Private Sub PictureBox1_MouseMove_1(ByVal sender As Object, _
										   ByVal e As System.Windows.Forms.MouseEventArgs) _
											   Handles PictureBox1.MouseMove
		'<<表示写真上をマウス移動中（カーソル判定）>>
		'メッセージパネル表示中は拒否
		If Not CautionPanel.Visible Then
			' Hit-testing happens only while no drag is active, so borderPos stays fixed during a
			' drag. Corners use a ±4 px square and are tested first, so they win over the ±2 px
			' edge bands. For example, with frame (0,0)-(799,599), the point (797,2) gives 6
			' (top-right), not 1 (top).
			If MouseState = False Then
				'トリミング境界線上にある場合
				If e.Y >= y1 - 4 And e.Y <= y1 + 4 And e.X >= x1 - 4 And e.X <= x1 + 4 Then
					borderPos = 5
					Me.Cursor = Cursors.SizeNWSE
				ElseIf e.Y >= y1 - 4 And e.Y <= y1 + 4 And e.X >= x2 - 4 And e.X <= x2 + 4 Then
					borderPos = 6
					Me.Cursor = Cursors.SizeNESW
				ElseIf e.Y >= y2 - 4 And e.Y <= y2 + 4 And e.X >= x2 - 4 And e.X <= x2 + 4 Then
					borderPos = 7
					Me.Cursor = Cursors.SizeNWSE
				ElseIf e.Y >= y2 - 4 And e.Y <= y2 + 4 And e.X >= x1 - 4 And e.X <= x1 + 4 Then
					borderPos = 8
					Me.Cursor = Cursors.SizeNESW
				ElseIf (e.Y >= y1 - 2 And e.Y <= y1 + 2) And (e.X >= x1 And e.X <= x2) Then
					borderPos = 1
					Me.Cursor = Cursors.SizeNS
				ElseIf (e.X >= x2 - 2 And e.X <= x2 + 2) And (e.Y >= y1 And e.Y <= y2) Then
					borderPos = 2
					Me.Cursor = Cursors.SizeWE
				ElseIf (e.Y >= y2 - 2 And e.Y <= y2 + 2) And (e.X >= x1 And e.X <= x2) Then
					borderPos = 3
					Me.Cursor = Cursors.SizeNS
				ElseIf (e.X >= x1 - 2 And e.X <= x1 + 2) And (e.Y >= y1 And e.Y <= y2) Then
					borderPos = 4
					Me.Cursor = Cursors.SizeWE
				Else
					borderPos = 0
					Me.Cursor = Cursors.Default
				End If
			End If
		End If
	End Sub

	''' <summary>
	''' 表示写真上をマウスダウン (トリミング境界線を押さえたか)
	''' </summary>
	''' <param name="sender">オブジェクト</param>
	''' <param name="e">イベント</param>
	''' <remarks></remarks>
	Private Sub PictureBox1_MouseDown(ByVal sender As Object, _
								   ByVal e As System.Windows.Forms.MouseEventArgs) _
									   Handles PictureBox1.MouseDown
		' Starts a frame drag only with the left button on a border. MouseDown_Scroll also runs on
		' this event, but it needs a Default cursor, which MouseMove_1 has replaced on a border.
		' So a single press never both drags and pans.
		If (e.Button And MouseButtons.Left) = MouseButtons.Left Then
			'トリミング境界線上の場合トリミングモードをON
			If borderPos > 0 Then
				MouseState = True
			End If
		End If
	End Sub

	''' <summary>
	''' 表示写真上をマウス移動中 (トリミング境界線を動かし)
	''' </summary>
	''' <param name="sender">オブジェクト</param>
	''' <param name="e">イベント</param>
	''' <remarks></remarks>
	Private Sub PictureBox1_MouseMove_2(ByVal sender As Object, _
								   ByVal e As System.Windows.Forms.MouseEventArgs) _
									   Handles PictureBox1.MouseMove
		'<<表示写真上をマウス移動中（範囲表示）>>
		'トリミングモード中であれば境界線をマウスに追随させる
		If MouseState Then
			' Once set, TrimmingSw blocks wheel zoom and panning until TrimmingInitSub clears it.
			TrimmingSw = True
			Select Case borderPos
				Case 1
					y1 = e.Y
				Case 2
					x2 = e.X
				Case 3
					y2 = e.Y
				Case 4
					x1 = e.X
				Case 5
					x1 = e.X
					y1 = e.Y
				Case 6
					x2 = e.X
					y1 = e.Y
				Case 7
					x2 = e.X
					y2 = e.Y
				Case 8
					x1 = e.X
					y2 = e.Y
			End Select
			' Only the outer limits are clamped: x1,y1 ≥ 0 and x2,y2 ≤ client size − 1. An edge
			' may still cross its opposite edge here, and MouseUp rejects such a frame.
			If x1 < 0 Then
				x1 = 0
			End If
			If y1 < 0 Then
				y1 = 0
			End If
			If x2 > PictureBox1.ClientRectangle.Width - 1 Then
				x2 = PictureBox1.ClientRectangle.Width - 1
			End If
			If y2 > PictureBox1.ClientRectangle.Height - 1 Then
				y2 = PictureBox1.ClientRectangle.Height - 1
			End If
			PictureBox1.Invalidate()
			'新しく範囲指定された範囲をステータスバーに表示
			ssLabel5.Text = "ﾄﾘﾐﾝｸﾞ範囲(" & x1 & "," & y1 & ")" & "-" & "(" & x2 & "," & y2 & ")"
			' The size shown is in box pixels, not image pixels.
			Dim xSize As Integer = x2 - x1
			Dim ySize As Integer = y2 - y1
			ssLabel6.Text = "ﾄﾘﾐﾝｸﾞｻｲｽﾞ " & xSize & "×" & ySize
			' Hy is the larger side over the smaller, rounded to one decimal, away from zero. For
			' example, 600×400 gives 1.5, and 800×600 gives 1.333, rounded to 1.3.
			Dim Hy As Double = Math.Round(CDbl(IIf(xSize > ySize, xSize / ySize, ySize / xSize)) * 10, MidpointRounding.AwayFromZero) / 10
			Dim BaseSize As String
			Dim TargetSize As Double
			' A .5 ratio is shown doubled over 2, so 600×400 reads "3:2" and 400×600 reads "2:3".
			' Any other ratio is shown over 1, such as 800×600 reading "1.3:1".
			If Microsoft.VisualBasic.Right(Hy.ToString("0.0"), 2) = ".5" Then
				BaseSize = "2"
				TargetSize = Hy * 2
			Else
				BaseSize = "1"
				TargetSize = Hy
			End If
			SsLabel7.Text = "横縦比率 " & IIf(xSize > ySize, TargetSize.ToString & ":" & BaseSize, BaseSize & ":" & TargetSize.ToString)
		End If

	End Sub

	''' <summary>
	''' 表示写真上をマウスアップ
	''' </summary>
	''' <param name="sender">オブジェクト</param>
	''' <param name="e">イベント</param>
	''' <remarks></remarks>
	Private Sub PictureBox1_MouseUp(ByVal sender As Object, _
										 ByVal e As System.Windows.Forms.MouseEventArgs) _
											 Handles PictureBox1.MouseUp
		'<<表示写真上をマウスアップ>>
		'トリミングモード中終了であればその処理をする
		If MouseState Then
			'まず有効領域をチェック
			If x1 >= x2 Or y1 >= y2 Then
				'無効なら復元してキャンセル
				PhotoFitAndLocationSub()
				' Refitting before the reset also discards any wheel zoom or pan. The frame is
				' then rebuilt from the refitted box size.
				TrimmingInitSub()
			Else
				' A valid frame enters the pending-crop state. tsExit is disabled, so KeyPress
				' maps Enter to crop and Esc to cancel, and Closing refuses to close.
				tsExit.Enabled = False
				tsSave.Enabled = False
				tsTrimming.Enabled = True
				tsCancel.Enabled = True
			End If
			MouseState = False
			borderPos = 0
			Me.Cursor = Cursors.Default
			Label1.Text = "ﾄﾘﾐﾝｸﾞﾎﾞﾀﾝあるいはEnterｷｰを押すとﾄﾘﾐﾝｸﾞされます｡範囲指定の修正もできます｡ｷｬﾝｾﾙﾎﾞﾀﾝあるいはEscｷｰを押すとｷｬﾝｾﾙできます｡"
			SsLabel31.Text = "[Esc]キャンセル [Enter]トリミング"
			SsLabel31.ForeColor = If(DarkMode, Color.White, SystemColors.ControlText)
		End If
	End Sub

	''' <summary>
	''' 表示写真上をマウスが離れた
	''' </summary>
	''' <param name="sender">オブジェクト</param>
	''' <param name="e">イベント</param>
	''' <remarks></remarks>
	Private Sub PictureBox1_MouseLeave(ByVal sender As Object, _
								   ByVal e As System.EventArgs) _
									   Handles PictureBox1.MouseLeave
		' Leaving the box ends a drag without the MouseUp checks. The frame keeps its last values
		' and TrimmingSw stays set until TrimmingInitSub runs.
		MouseState = False
		borderPos = 0
		Me.Cursor = Cursors.Default
	End Sub

	''' <summary>
	''' ToolStrip上にマウス移動
	''' </summary>
	''' <param name="sender">オブジェクト</param>
	''' <param name="e">イベント</param>
	''' <remarks></remarks>
	Private Sub ToolStrip1_MouseEnter(ByVal sender As System.Object, _
									   ByVal e As System.EventArgs) Handles tsExit.MouseEnter, tsSave.MouseEnter, _
										   tsTrimming.MouseEnter, tsCancel.MouseEnter, tsOriginal.MouseEnter, tsHelp.MouseEnter
		' Another handler, ToolStrip1_MouseEnter_ToolTip, is also attached to these same
		' MouseEnter events.
		Me.Cursor = Cursors.Hand
	End Sub

	''' <summary>
	''' ToolStripからマウス離脱
	''' </summary>
	''' <param name="sender">オブジェクト</param>
	''' <param name="e">イベント</param>
	''' <remarks></remarks>
	Private Sub ToolStrip1_MouseLeave(ByVal sender As System.Object, _
									   ByVal e As System.EventArgs) Handles tsExit.MouseLeave, tsSave.MouseLeave, _
										   tsTrimming.MouseLeave, tsCancel.MouseLeave, tsOriginal.MouseLeave, tsHelp.MouseLeave
		Me.Cursor = Cursors.Default
	End Sub

	''' <summary>
	''' ボタン押下
	''' </summary>
	''' <param name="sender">オブジェクト</param>
	''' <param name="e">イベント</param>
	''' <remarks></remarks>
	Private Sub ToolStrip1_ItemClicked(ByVal sender As System.Object, _
										ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) _
											Handles ToolStrip1.ItemClicked
		' Items are matched by their Name, so renaming a button in the designer breaks this
		' dispatch.
		Select Case e.ClickedItem.Name
			Case "tsExit"              'ウィンドウを閉じる
				Me.Close()
			Case "tsSave"              'データを保存してから閉じる
				' Setting UpdateFlag before Close makes Closing skip the unsaved-changes question.
				UpdateFlag = True
				Me.Close()
			Case "tsTrimming"          'トリミングの実行
				TrimedSw = True
				tsOriginal.Enabled = True
				' After the crop, the refit makes the cropped image fill the panel, and the frame
				' is reset to the new box.
				mnTrimmingSub()
				PhotoFitAndLocationSub()
				TrimmingInitSub()
			Case "tsCancel"            'トリミングのキャンセル
				' Cancel only resets the frame. Zoom and pan are kept, and curImage is unchanged.
				PictureBox1.Image = curImage
				TrimmingInitSub()
			Case "tsOriginal"          '元画像に戻す
				TrimedSw = False
				tsOriginal.Enabled = False
				' PictureBox1 is pointed at the new clone before the old image is disposed, so the
				' box never shows a disposed image.
				Dim oldImage As Image = curImage
				curImage = CType(srcImage.Clone, Image)
				PictureBox1.Image = curImage
				oldImage.Dispose()
				PhotoFitAndLocationSub()
				TrimmingInitSub()
			Case "tsHelp"              'ヘルプ
				' Shown modeless with this form as owner. Closing later finds it by the name
				' "frmHelp".
				Dim NewForm As frmHelp = New frmHelp()
				NewForm.cmdLinkAddress = "Photo.htm#0032"
				NewForm.Show(Me)
		End Select
	End Sub

	''' <summary>
	''' Form.KeyPressイベント
	''' </summary>
	''' <param name="sender">オブジェクト</param>
	''' <param name="e">イベント</param>
	''' <remarks></remarks>
	Private Sub frmTrimming_KeyPress(ByVal sender As System.Object, _
									  ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
		' tsExit.Enabled acts as the mode switch. When False (a frame is pending or the caution
		' panel is up), Enter crops exactly as tsTrimming does. Esc cancels the frame or hides the
		' panel. When True, Esc closes the form.
		Select Case tsExit.Enabled
			Case False
				Select Case e.KeyChar
					Case vbCr
						TrimedSw = True
						tsOriginal.Enabled = True
						mnTrimmingSub()
						PhotoFitAndLocationSub()
						TrimmingInitSub()
					Case Chr(27)
						If Not CautionPanel.Visible Then
							PictureBox1.Image = curImage
							TrimmingInitSub()
						Else
							'メッセージパネルを閉じる
							CautionPanel.Visible = False
							tsExit.Enabled = True
							ControlBox = True
						End If
				End Select

			Case True
				If e.KeyChar = Chr(27) Then
					Me.Close()
				End If
		End Select

	End Sub

#End Region

#Region " Sub modules "

	''' <summary>
	''' 写真のトリミング
	''' </summary>
	Private Sub mnTrimmingSub()
		' Box coordinates are scaled by 100/Zooms into image pixels. For example, with Zooms 20
		' and frame (100,50)-(500,350), the source is (500,250) with size 2000×1500, and the new
		' bitmap has the same size. The width and height come from the frame difference, each
		' rounded separately by CInt.
		Dim newBitmap As New Bitmap(CInt((x2 - x1) * 100 / Zooms), CInt((y2 - y1) * 100 / Zooms))
		Dim grp As Graphics = Graphics.FromImage(newBitmap)

		grp.DrawImage(curImage, New Rectangle(0, 0, newBitmap.Width, newBitmap.Height), _
									New Rectangle(CInt(x1 * 100 / Zooms), _
												  CInt(y1 * 100 / Zooms), _
												  CInt((x2 - x1) * 100 / Zooms), _
												  CInt((y2 - y1) * 100 / Zooms)), _
						 GraphicsUnit.Pixel)

		Dim oldImage As Image = curImage
		' Copying into a fresh Bitmap lets newBitmap and its Graphics be disposed below while
		' curImage stays valid.
		curImage = New Bitmap(newBitmap)
		PictureBox1.Image = curImage
		oldImage.Dispose()

		grp.Dispose()
		newBitmap.Dispose()

	End Sub

	''' <summary>
	''' 写真サイズ合わせと表示位置セットのルーチンサブ
	''' </summary>
	''' <remarks></remarks>
	Private Sub PhotoFitAndLocationSub()
		'写真の大きさを表示用に合わせ込み
		Dim PhotoFit As New PhotoSizeFit
		' Zooms is recomputed from PictureBox1.Width after this call, so the two must stay in this
		' order.
		PhotoFit.PhotoSizeFit(curImage, PictureBox1, Panel1.Width, Panel1.Height)
		'ズーム比を計算
		Zooms = CSng(PictureBox1.Width * 100) / curImage.Width
		'拡大画像の表示位置セット
		PictureBox1.Left = (Panel1.Width - PictureBox1.Width) \ 2
		' Integer centring. A box larger than the panel gets a negative offset, which centres its
		' overflow.
		PictureBox1.Top = (Panel1.Height - PictureBox1.Height) \ 2
		PictureBox1.Image = curImage
		ssLabel1.Text = "ｽﾞｰﾑ比 " & CInt(Zooms) & "%"
		ssLabel2.Text = "原画ｻｲｽﾞ " & srcImage.Width & "×" & srcImage.Height
		ssLabel3.Text = "表示ｻｲｽﾞ " & PictureBox1.Width & "×" & PictureBox1.Height

	End Sub

	''' <summary>
	''' トリミング関連ツール初期化
	''' </summary>
	Private Sub TrimmingInitSub()
		' Resets the frame to cover the whole box, clears the drag state and restores the "choose
		' a frame" buttons and hints. Load, Resize, crop, cancel, restore and a rejected drag all
		' call it.
		TrimmingSw = False
		MouseState = False
		borderPos = 0
		x1 = 0
		y1 = 0
		' For an 800×600 box this gives (0,0)-(799,599). Paint then draws the full frame, and the
		' tint strips have zero area.
		x2 = PictureBox1.Width - 1
		y2 = PictureBox1.Height - 1
		ssLabel4.Text = ""
		ssLabel5.Text = ""
		ssLabel6.Text = ""
		SsLabel7.Text = ""
		Me.Cursor = Cursors.Default
		tsExit.Enabled = True
		tsSave.Enabled = CType(IIf(TrimedSw = True, True, False), Boolean)
		tsTrimming.Enabled = False
		tsCancel.Enabled = False
		Label1.Text = "上下左右の四辺、あるいは四隅のどこかにマウスを置くとカーソル形状が変わります。そのままマウスでドラッグして切り取る領域を指定して下さい。"
		SsLabel31.Text = "[Esc]閉じる"
		SsLabel31.ForeColor = If(DarkMode, Color.White, SystemColors.ControlDarkDark)

	End Sub

	''' <summary>
	''' レジストリ(ウィンドウ位置・大きさ)を読込/書込
	''' </summary>
	''' <param name="Syori">処理区分文字列"Get"は読込み "Save"は書込み</param>
	Private Sub frmTrimming_RegistrySub(ByRef Syori As String)
		' Syori is only read, and any value other than "Get" or "Save" does nothing. Each default
		' is the current value, so a first run keeps the designer's bounds.
		Select Case Syori
			Case "Get"
				'(ウィンドウサイズ)
				Dim setWindowState As Integer
				setWindowState = CInt(GetSetting("TALNOREL_Diary.NP", "PhotoTrimming", _
							"wState", CType(Me.WindowState, String)))
				Me.WindowState = CType(setWindowState, FormWindowState)
				' Bounds are applied only when the saved state is Normal. Setting WindowState
				' before and after keeps a restored maximized or minimized state in force.
				If setWindowState = FormWindowState.Normal Then
					Me.Left = CInt(GetSetting("TALNOREL_Diary.NP", "PhotoTrimming", _
							"meLeft", CType(Me.Left, String)))
					Me.Top = CInt(GetSetting("TALNOREL_Diary.NP", "PhotoTrimming", _
							"meTop", CType(Me.Top, String)))
					Me.Width = CInt(GetSetting("TALNOREL_Diary.NP", "PhotoTrimming", _
							"meWidth", CType(Me.Width, String)))
					Me.Height = CInt(GetSetting("TALNOREL_Diary.NP", "PhotoTrimming", _
							"meHeight", CType(Me.Height, String)))
				End If
				Me.WindowState = CType(setWindowState, FormWindowState)
			' All five values are written whatever the current state, and the next Get uses the
			' bounds only for a Normal state.
			Case "Save"
				'(ウィンドウサイズ)
				SaveSetting("TALNOREL_Diary.NP", "PhotoTrimming", _
										"wState", CType(Me.WindowState, String))
				SaveSetting("TALNOREL_Diary.NP", "PhotoTrimming", _
										"meLeft", CType(Me.Left, String))
				SaveSetting("TALNOREL_Diary.NP", "PhotoTrimming", _
										"meTop", CType(Me.Top, String))
				SaveSetting("TALNOREL_Diary.NP", "PhotoTrimming", _
										"meWidth", CType(Me.Width, String))
				SaveSetting("TALNOREL_Diary.NP", "PhotoTrimming", _
										"meHeight", CType(Me.Height, String))
		End Select
	End Sub


	''' <summary>
	''' 写真上でマウスホイールをまわした場合に写真を拡大縮小する
	''' </summary>
	''' <param name="sender">対象のPictureBox</param>
	''' <param name="e">マウスイベント</param>
	''' <remarks></remarks>
	Private Sub PictureBox1_MouseWheel(sender As Object,
									   e As MouseEventArgs) _
									   Handles PictureBox1.MouseWheel
		' Ignored while a frame drag has started. Each wheel-up step grows the box by 5% around
		' its centre, up to 6× the parent's width. For example, 800×600 becomes 840×630, and Left
		' and Top move by −20 and −15.
		Dim SendPicBox As PictureBox = CType(sender, PictureBox)
		If TrimmingSw = False Then
			'マウスホイールを上にまわした場合は拡大
			If e.Delta > 0 Then
				If SendPicBox.Width < SendPicBox.Parent.Width * 6 Then
					Dim origX As Integer = SendPicBox.Width
					Dim origY As Integer = SendPicBox.Height
					SendPicBox.Width = CInt(SendPicBox.Width * (1 + 0.05))
					SendPicBox.Height = CInt(SendPicBox.Height * (1 + 0.05))
					SendPicBox.Left = CInt(SendPicBox.Left - (SendPicBox.Width - origX) / 2)
					SendPicBox.Top = CInt(SendPicBox.Top - (SendPicBox.Height - origY) / 2)
				End If
			End If
			'マウスホイールを下にまわした場合は縮小
			If e.Delta < 0 Then
				' Shrinks while either side is over half the parent. An axis that now fits is
				' centred. An oversized axis keeps its shrunk-around-centre position, unless that
				' would open a gap, in which case it snaps to 0 or to the far edge.
				If SendPicBox.Width > SendPicBox.Parent.Width * 0.5 OrElse _
				SendPicBox.Height > SendPicBox.Parent.Height * 0.5 Then
					Dim origX As Integer = SendPicBox.Width
					Dim origY As Integer = SendPicBox.Height
					SendPicBox.Width = CInt(SendPicBox.Width * (1 - 0.05))
					SendPicBox.Height = CInt(SendPicBox.Height * (1 - 0.05))
					Dim newX As Integer = SendPicBox.Left + (origX - SendPicBox.Width) \ 2
					Dim newRightX As Integer = newX + SendPicBox.Width
					If SendPicBox.Width <= SendPicBox.Parent.Width Then
						SendPicBox.Left = (SendPicBox.Parent.Width - SendPicBox.Width) \ 2
					ElseIf newX >= 0 Then
						SendPicBox.Left = 0
					ElseIf newRightX >= SendPicBox.Parent.Width Then
						SendPicBox.Left = newX
					Else
						SendPicBox.Left = SendPicBox.Parent.Width - SendPicBox.Width
					End If
					Dim newY As Integer = SendPicBox.Top + (origY - SendPicBox.Height) \ 2
					Dim newBottomY As Integer = newY + SendPicBox.Height
					If SendPicBox.Height <= SendPicBox.Parent.Height Then
						SendPicBox.Top = (SendPicBox.Parent.Height - SendPicBox.Height) \ 2
					ElseIf newY >= 0 Then
						SendPicBox.Top = 0
					ElseIf newBottomY >= SendPicBox.Parent.Height Then
						SendPicBox.Top = newY
					Else
						SendPicBox.Top = SendPicBox.Parent.Height - SendPicBox.Height
					End If
				End If
			End If
			'拡大率の表示を更新
			If e.Delta <> 0 Then
				'トリミング枠をリセット
				x1 = 0
				' Zoom invalidates the old frame, so it is reset to the new box. Zooms is
				' recomputed with the same formula as PhotoFitAndLocationSub, so later crops use
				' the zoomed scale.
				x2 = SendPicBox.Width - 1
				y1 = 0
				y2 = SendPicBox.Height - 1
				'ズーム比を計算
				Zooms = CSng(SendPicBox.Width * 100) / curImage.Width
				ssLabel1.Text = "ｽﾞｰﾑ比 " & CInt(Zooms) & "%"
				ssLabel3.Text = "表示ｻｲｽﾞ " & SendPicBox.Width & "×" & SendPicBox.Height
			End If
		End If
	End Sub

	''' <summary>
	''' 写真上でマウスボタンを押下した場合に拡大写真を移動する
	''' </summary>
	''' <param name="sender">対象のPictureBox</param>
	''' <param name="e">マウスイベント</param>
	Private Sub PictureBox1_MouseDown_Scroll(sender As Object,
											 e As MouseEventArgs) _
										 Handles PictureBox1.MouseDown
		' Every press first clears StartPoint, so Point.Empty means "not panning". Panning starts
		' only with the left button, no frame drag, a Default cursor and a box larger than the
		' panel in either direction.
		Dim SendPicBox As PictureBox = CType(sender, PictureBox)
		StartPoint = Point.Empty
		If (e.Button And MouseButtons.Left) = MouseButtons.Left AndAlso
			TrimmingSw = False AndAlso Me.Cursor = Cursors.Default Then
			'拡大写真の移動をスタートさせる
			If SendPicBox.Width > SendPicBox.Parent.Width OrElse SendPicBox.Height > SendPicBox.Parent.Height Then
				StartPoint = New Point(e.X, e.Y)   '初期位置指定セット
				Me.Cursor = Cursors.Hand
			End If
		End If
	End Sub

	'マウスダウンした時のポイントを記憶する
	Private StartPoint As Point = Point.Empty

	''' <summary>
	''' 写真上でマウスボタンを押下移動した場合に拡大写真をセットする
	''' </summary>
	''' <param name="sender">対象のPictureBox</param>
	''' <param name="e">マウスイベント</param>
	Private Sub PictureBox1_MouseMove_Scroll(sender As Object,
											 e As MouseEventArgs) _
										 Handles PictureBox1.MouseMove
		' p is the box's new top-left: the pointer in panel coordinates minus the grab offset
		' inside the box. For example, grabbing at (100,80) with the pointer at (300,200) gives
		' (200,120).
		Dim SendPicBox As PictureBox = CType(sender, PictureBox)
		If (e.Button And MouseButtons.Left) = MouseButtons.Left AndAlso
		TrimmingSw = False AndAlso StartPoint <> Point.Empty Then
			'Cursor.Positionはスクリーン座標
			'MouseUpイベントでマウスカーソルの移動に
			'時間が掛かる場合は位置がずれるので注意
			Dim p As Point = SendPicBox.Parent.PointToClient _
				(Cursor.Position) - CType(StartPoint, Drawing.Size)
			' An oversized axis is kept covering the panel. With an 800 px panel and a 1200 px
			' box, Left stays between −400 and 0, so p.X = 200 becomes 0.
			If SendPicBox.Width > SendPicBox.Parent.Width Then
				If p.X > 0 Then
					SendPicBox.Left = 0
				ElseIf p.X + SendPicBox.Width < SendPicBox.Parent.Width Then
					SendPicBox.Left = SendPicBox.Parent.Width - SendPicBox.Width
				Else
					SendPicBox.Left = p.X
				End If
			End If
			If SendPicBox.Height > SendPicBox.Parent.Height Then
				If p.Y >= 0 Then
					SendPicBox.Top = 0
				ElseIf p.Y + SendPicBox.Height <= SendPicBox.Parent.Height Then
					SendPicBox.Top = SendPicBox.Parent.Height - SendPicBox.Height
				Else
					SendPicBox.Top = p.Y
				End If
			End If
		End If
	End Sub

	''' <summary>
	''' 写真上でマウスボタンを離した場合に拡大写真の移動を止める
	''' </summary>
	''' <param name="sender">対象のPictureBox</param>
	''' <param name="e">マウスイベント</param>
	Private Sub PictureBox1_MouseUp_Scroll(sender As Object,
										   e As MouseEventArgs) _
									   Handles PictureBox1.MouseUp
		' Runs after every release, including a frame drag, and clears the pan state set by
		' MouseDown_Scroll.
		Me.Cursor = Cursors.Default
		StartPoint = Point.Empty
	End Sub

	''' <summary>
	''' ToolStripの各ボタンにマウスが移動した場合にツールチップを出す処理をコントロールする処理
	''' </summary>
	''' <param name="sender">ボタン</param>
	''' <param name="e">イベント</param>
	''' <remarks></remarks>
	Private Sub ToolStrip1_MouseEnter_ToolTip(sender As Object, e As EventArgs) _
		Handles tsExit.MouseEnter, _
				tsSave.MouseEnter, tsTrimming.MouseEnter, tsCancel.MouseEnter, tsOriginal.MouseEnter, tsHelp.MouseEnter
		'ツールチップをToolStrip側で処理できないようにする
		ToolStrip1.ShowItemToolTips = False
		'マウスポインタがあるコントロールにToolTipを表示する
		ToolTip1.AutoPopDelay = 5000
		ToolTip1.IsBalloon = True
		' The built-in item tooltips are switched off, and ToolTip1 shows the hovered button's
		' ToolTipText as a balloon over the whole ToolStrip. tooltiptext is a late-bound call on
		' Object, resolved at run time.
		ToolTip1.SetToolTip(Me.ToolStrip1, sender.tooltiptext)
	End Sub

	''' <summary>
	''' ToolStrip1のToolTipをToolStrip側で処理できるにする
	''' </summary>
	''' <param name="sender"></param>
	''' <param name="e"></param>
	Private Sub ToolStrip1_MouseMove(sender As Object, e As MouseEventArgs) Handles ToolStrip1.MouseMove
		' Off a button, the built-in tooltips return and the custom tooltip is cleared, so the two
		' never show at once.
		If Not TypeOf ToolStrip1.GetItemAt(e.Location) Is ToolStripButton Then
			ToolStrip1.ShowItemToolTips = True
			'ToolStripのカスタム表示を無効化する
			ToolTip1.SetToolTip(ToolStrip1, "")
		End If
	End Sub

	''' <summary>
	''' ツールチップの大きさ設定
	''' </summary>
	''' <param name="sender"></param>
	''' <param name="e"></param>
	Private Sub ToolTip1_Popup(sender As Object, e As PopupEventArgs) Handles ToolTip1.Popup
		'ツールチップのサイズを大きくする
		e.ToolTipSize = New Size(500, 50)
	End Sub

#End Region

#End Region

End Class
End Namespace
