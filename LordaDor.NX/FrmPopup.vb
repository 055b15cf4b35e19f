' Shows one diary day in a popup window that grows out from the mouse cursor, and lets the user
' step to other days in ways that depend on which caller opened it. The caller sets the arg
' properties before showing the form. Load then reads registry settings, restores the saved bounds
' for that DataType, builds the page, and starts Timer1, which animates the window to its saved
' bounds. Back and next steps go through a NextBackSub routine that moves the caller's highlight
' and index, then calls PopDiaryDispSub to rebuild the text, tabs and photo strip. Closing the
' form saves the bounds for that DataType.
Option Strict Off
Option Explicit On
Imports System.Drawing.Imaging
Imports System.Globalization
Imports System.Text.RegularExpressions
Namespace LordaDor.NX

Partial Public Class FrmPopup
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Becomes True only when the opening animation ends. Painting, resize redraws, tab switching,
    ''' photo hover and saving bounds on close all wait for it.
    ''' </summary>
    Private LoadSw As Boolean
    ''' <summary>
    ''' Selects the caller kind, from 1 to 10. It decides which registry slot holds the bounds,
    ''' which owner form is cast, how the tabs are laid out and how back/next steps.
    ''' </summary>
    Private DataType As Integer
    ''' <summary>
    ''' 1 shows TabControl1 with one page per tab. 3 hides it, places Panel1 straight on the form
    ''' and shows the page name in Label7.
    ''' </summary>
    Private TabControlFlag As Integer
    Private FirstDate As Date
    ''' <summary>
    ''' The day on display. Every step changes it, either by adding days or by reading PopDateArray.
    ''' </summary>
    Public PopupDate As Date
    Private PopupPage As Integer
    Private PopupComment As String
    ''' <summary>
    ''' Dates that back/next walk through for DataType 7, 8 and 9. PopDateIdx is the position of the
    ''' shown date in this array.
    ''' </summary>
    Private PopDateArray() As Date
    Private PopDateIdx As Integer
    ''' <summary>
    ''' Only the owner reference that matches DataType is set in Load. ReShow picks its button rules
    ''' by checking which of these references is not Nothing.
    ''' </summary>
    Private FmTableView As JaldaZa.NX.frmTableView
    Private FmBatchView As JaldaZa.NX.frmBatchView
    Private FmWeatherView As JaldaZa.NX.frmWeatherView
    Private FmHealth As TormeVex.NX.frmMain
    Private FmSearch As JaldaZa.NX.frmSearch
    Private FmMain As Object
    Private SearchString As String
    Private CheckState As Boolean
    Private TabHeightSw As Boolean
    ''' <summary>
    ''' Scroll position exchanged with RichTextBox1 when Up or Down is pressed. ScrollWidth is the
    ''' step size.
    ''' </summary>
    Private ScrollPos As Point
    Private Const ScrollWidth As Integer = 20
    ''' <summary>
    ''' Control arrays filled by ControlArrayDefineSub from the three designer link labels and
    ''' icons, and from the photo boxes inside PhotoPanel.
    ''' </summary>
    Private LinkLabel1(2) As LinkLabel
    Private LinkIcon1(2) As PictureBox
    Private PictureBox2() As PictureBox
    ''' <summary>
    ''' Per-tick change in position and size for the opening animation, computed once in Load from
    ''' the target bounds.
    ''' </summary>
    Private IntervalLeft As Integer
    Private IntervalTop As Integer
    Private IntervalWidth As Integer
    Private IntervalHeight As Integer
    Private Ctr As Integer
    ''' <summary>
    ''' Number of animation ticks. Ctr counts ticks up to this value.
    ''' </summary>
    Private Kaisu As Integer
    ''' <summary>
    ''' Bounds the window must reach when the animation ends. They hold the saved bounds that Load
    ''' applied before it shrank the window.
    ''' </summary>
    Private targetWidth As Integer
    Private targetHeight As Integer
    Private targetLeft As Integer
    Private targetTop As Integer

    Public WriteOnly Property argKubun() As Integer
        Set(ByVal value As Integer)
            DataType = value
        End Set
    End Property
    Public WriteOnly Property argDate() As String
        Set(ByVal value As String)
            ' Formatting the date as yyyy/MM/dd and parsing it again drops the time of day, so a
            ' value that carries a time is stored as that day at midnight. Array.IndexOf in
            ' argDateArray needs this exact value to match.
            Me.PopupDate = CDate(CDate(value).ToString("yyyy/MM/dd"))
            Me.FirstDate = Me.PopupDate
        End Set
    End Property
    Public WriteOnly Property argPage() As Integer
        Set(ByVal value As Integer)
            Me.PopupPage = value
        End Set
    End Property
    Public WriteOnly Property argDateArray() As Date()
        Set(ByVal value As Date())
            ' IndexOf compares against the current PopupDate, so argDate must be set before this
            ' property. If the date is not in the array, the index is -1.
            Me.PopDateArray = value
            Me.PopDateIdx = Array.IndexOf(Me.PopDateArray, Me.PopupDate)
        End Set
    End Property
    Public WriteOnly Property argSearchString() As String
        Set(ByVal value As String)
            SearchString = value
            ' Full-width spaces become ordinary spaces before trimming, so SearchColorSetSub can
            ' split the terms on a single space.
            SearchString = SearchString.Replace("　", " ").Trim()
            ' A pattern that matches one whitespace character repeated two or more times. For
            ' example, two ideographic spaces between two words turn into two plain spaces above,
            ' and this collapses them to one. Mixed whitespace runs, such as a tab followed by a
            ' space, are not matched.
            Dim rgx As New Regex("(\s)\1{1,}")
            SearchString = rgx.Replace(SearchString, " ")
        End Set
    End Property
    Public WriteOnly Property argCheckState() As Boolean
        Set(value As Boolean)
            CheckState = value
        End Set
    End Property
    Public Sub New()
        MyBase.New()
        Me.InitializeComponent()

        ' Manual placement lets the Location values set in Load take effect.
        Me.StartPosition = FormStartPosition.Manual
        ' The minimum size stays tiny during the animation so that the 136x39 starting size is not
        ' clamped. The Timer1 tick raises it to 536x500 once the window reaches its target size.
        Me.MinimumSize = New Point(10, 10)
        ' Starting opacity. It equals the value of the tick formula at Ctr = 0.
        Me.Opacity = 0.3
    End Sub
    Private Sub FrmPopup_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        Dim rKey As Microsoft.Win32.RegistryKey
        Dim pri() As String

        Me.DoubleBuffered = True
        Me.LoadSw = False
        ' Publishes this instance through Module1 so that shared module routines can reach the
        ' popup.
        Module1.FmPopup = Me
        Me.Label1.Text = ""
        Me.Label2.Text = ""
        Me.Label7.Text = ""

        '各種レジストリ値の取得
        CommonRegistrySub()
        '基礎となる色を決める
        With New LorraRia.BaseColorComp(MainBgColor, "render")
            ' Base colours derived from MainBgColor. The dark-mode pass, the gradients and the
            ' grid highlights all use them.
            BaseColor = .BaseColorPro
            BaseMiddleColor = .BaseMiddleColorPro
            BaseMiddleColor2 = .BaseMiddleColor2Pro
            BaseLightColor = .BaseLightColorPro
        End With

        DarkMode = CType(GetSetting("TALNOREL_Diary.NP", "StartUp", "DarkMode", "False"), Boolean)
        Call New LorraRia.DarkMode().ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)

        ' Initial photo-box size read by the shared photo routines. The height follows the panel,
        ' 17 pixels shorter.
        Module1.PicBox2InitWidth = 52
        Module1.PicBox2InitHeight = Me.PhotoPanel.Height - 17
        PopZoomHi = CInt(GetSetting("TALNOREL_Diary.NP", "Popup", "PopZoomHi", "10"))
        PicMaxKensu = CInt(GetSetting("TALNOREL_Diary.NP", "Photo", "PicMaxKensu", "99"))
        ' One path slot per allowed photo. The default of 99 gives indices 0 to 98.
        ReDim picPath(PicMaxKensu - 1)

        'v1.03での書き替えによるレジストリの移動(Printを作っていたら要追加)
        pri = Split(GetSetting("TALNOREL_Diary.NP", "Popup", "meBound1", "0,0"), ",")
        ' When the stored meBound1 value splits into four parts, the three meBound and three
        ' SpDistance values are deleted. The reads below then fall back to the form's current size
        ' and location.
        If pri.GetUpperBound(0) = 3 Then
            ' This key path is where GetSetting and SaveSetting keep the values of the
            ' application's Popup section, so the values deleted here are the same ones the calls
            ' above read.
            rKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(
                            "Software\VB and VBA Program Settings\TALNOREL_Diary.NP\Popup", True)
            If Not rKey Is Nothing Then
                rKey.DeleteValue("meBound1", False)
                rKey.DeleteValue("meBound2", False)
                rKey.DeleteValue("meBound3", False)
                rKey.DeleteValue("SpDistance1", False)
                rKey.DeleteValue("SpDistance2", False)
                rKey.DeleteValue("SpDistance3", False)
                rKey.Close()
            End If
        End If
        rKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(
                        "Software\VB and VBA Program Settings\TALNOREL_Diary.NP\Popup", True)
        If Not rKey Is Nothing Then
            rKey.DeleteValue("FontName", False)
            rKey.DeleteValue("FontSize", False)
            rKey.Close()
        End If

        ' Each DataType keeps its own meBoundN and meLocationN pair, stored as "width,height" and
        ' "left,top". When nothing is saved, the defaults are the current size and location.
        ' Option Strict Off lets the split strings convert to Integer.
        Select Case DataType
            Case 1
                Me.FmHealth = CType(Me.Owner, TormeVex.NX.frmMain)
                pri = Split(GetSetting("TALNOREL_Diary.NP", "Popup", "meBound1", Me.Width & "," & Me.Height), ",")
                Me.Size = New Point(pri(0), pri(1))
                pri = Split(GetSetting("TALNOREL_Diary.NP", "Popup", "meLocation1", Me.Left & "," & Me.Top), ",")
                Me.Location = New Point(pri(0), pri(1))
            Case 2
                pri = Split(GetSetting("TALNOREL_Diary.NP", "Popup", "meBound2", Me.Width & "," & Me.Height), ",")
                Me.Size = New Point(pri(0), pri(1))
                pri = Split(GetSetting("TALNOREL_Diary.NP", "Popup", "meLocation2", Me.Left & "," & Me.Top), ",")
                Me.Location = New Point(pri(0), pri(1))
            Case 3
                pri = Split(GetSetting("TALNOREL_Diary.NP", "Popup", "meBound3", Me.Width & "," & Me.Height), ",")
                Me.Size = New Point(pri(0), pri(1))
                pri = Split(GetSetting("TALNOREL_Diary.NP", "Popup", "meLocation3", Me.Left & "," & Me.Top), ",")
                Me.Location = New Point(pri(0), pri(1))
            Case 4
                Me.FmTableView = CType(Me.Owner, JaldaZa.NX.frmTableView)
                pri = Split(GetSetting("TALNOREL_Diary.NP", "Popup", "meBound4", Me.Width & "," & Me.Height), ",")
                Me.Size = New Point(pri(0), pri(1))
                pri = Split(GetSetting("TALNOREL_Diary.NP", "Popup", "meLocation4", Me.Left & "," & Me.Top), ",")
                Me.Location = New Point(pri(0), pri(1))
            Case 5
                Me.FmBatchView = CType(Me.Owner, JaldaZa.NX.frmBatchView)
                pri = Split(GetSetting("TALNOREL_Diary.NP", "Popup", "meBound5", Me.Width & "," & Me.Height), ",")
                Me.Size = New Point(pri(0), pri(1))
                pri = Split(GetSetting("TALNOREL_Diary.NP", "Popup", "meLocation5", Me.Left & "," & Me.Top), ",")
                Me.Location = New Point(pri(0), pri(1))
            Case 6
                Me.FmWeatherView = CType(Me.Owner, JaldaZa.NX.frmWeatherView)
                pri = Split(GetSetting("TALNOREL_Diary.NP", "Popup", "meBound6", Me.Width & "," & Me.Height), ",")
                Me.Size = New Point(pri(0), pri(1))
                pri = Split(GetSetting("TALNOREL_Diary.NP", "Popup", "meLocation6", Me.Left & "," & Me.Top), ",")
                Me.Location = New Point(pri(0), pri(1))
            Case 7
                Me.FmMain = Me.Owner
                pri = Split(GetSetting("TALNOREL_Diary.NP", "Popup", "meBound7", Me.Width & "," & Me.Height), ",")
                Me.Size = New Point(pri(0), pri(1))
                pri = Split(GetSetting("TALNOREL_Diary.NP", "Popup", "meLocation7", Me.Left & "," & Me.Top), ",")
                Me.Location = New Point(pri(0), pri(1))
            Case 8
                Me.FmSearch = CType(Me.Owner, JaldaZa.NX.frmSearch)
                pri = Split(GetSetting("TALNOREL_Diary.NP", "Popup", "meBound8", Me.Width & "," & Me.Height), ",")
                Me.Size = New Point(pri(0), pri(1))
                pri = Split(GetSetting("TALNOREL_Diary.NP", "Popup", "meLocation8", Me.Left & "," & Me.Top), ",")
                Me.Location = New Point(pri(0), pri(1))
            Case 9
                pri = Split(GetSetting("TALNOREL_Diary.NP", "Popup", "meBound9", Me.Width & "," & Me.Height), ",")
                Me.Size = New Point(pri(0), pri(1))
                pri = Split(GetSetting("TALNOREL_Diary.NP", "Popup", "meLocation9", Me.Left & "," & Me.Top), ",")
                Me.Location = New Point(pri(0), pri(1))
            Case 10
                pri = Split(GetSetting("TALNOREL_Diary.NP", "Popup", "meBound10", Me.Width & "," & Me.Height), ",")
                Me.Size = New Point(pri(0), pri(1))
                pri = Split(GetSetting("TALNOREL_Diary.NP", "Popup", "meLocation10", Me.Left & "," & Me.Top), ",")
                Me.Location = New Point(pri(0), pri(1))
        End Select

        ' For 7 and 8, a PopupPage of 9 selects tabbed mode on the first tab. Any other page
        ' selects single-page mode on that page. For example, page 3 gives TabControlFlag 3 and
        ' curTabIdx 3.
        Select Case DataType
            Case 1
                TabControlFlag = 1
                curTabIdx = 0
            Case 4
                TabControlFlag = 3
                curTabIdx = Me.PopupPage
            Case 5
                TabControlFlag = 3
                curTabIdx = Me.PopupPage
            Case 6
                TabControlFlag = 1
                curTabIdx = 0
            Case 7, 8
                TabControlFlag = IIf(Me.PopupPage = 9, 1, 3)
                curTabIdx = IIf(Me.PopupPage = 9, 0, PopupPage)
            Case 9
                TabControlFlag = 1
                curTabIdx = 0
            Case 2, 3, 10
                TabControlFlag = 1
                curTabIdx = 0
        End Select

        ' Back/next start enabled only when the caller's current index is not at the matching end
        ' of its list. Types 2 and 3 step by whole days with no limit, so both buttons stay
        ' enabled. Type 10 has no navigation.
        Select Case DataType
            Case 1
                Me.tsBack.Enabled = IIf(FmHealth.DateIdx = 0, False, True)
                Me.tsNext.Enabled = IIf(FmHealth.DateIdx = FmHealth.DateLbl.GetUpperBound(0), False, True)
                Me.TsHome.Visible = False
            Case 2, 3
                Me.tsBack.Enabled = True
                Me.tsNext.Enabled = True
                Me.TsHome.Visible = False
            Case 4
                Me.tsBack.Enabled = IIf(FmTableView.TvDateIdx = 0, False, True)
                Me.tsNext.Enabled = IIf(FmTableView.TvDateIdx = FmTableView.CellPosArray.GetUpperBound(0), False, True)
                Me.TsHome.Visible = False
            Case 5
                Me.tsBack.Enabled = IIf(FmBatchView.RowIdx = 0, False, True)
                Me.tsNext.Enabled = IIf(FmBatchView.RowIdx = FmBatchView.LastDay - 1, False, True)
                Me.TsHome.Visible = False
            Case 6
                Dim hozon As Integer
                hozon = Me.FmWeatherView.WPosArray(FmWeatherView.WPicIdx)
                Me.tsBack.Enabled = IIf(FmWeatherView.WPicIdx = 0, False, True)
                Me.tsNext.Enabled = IIf(FmWeatherView.WPicIdx = FmWeatherView.WPosArray.GetUpperBound(0), False, True)
                Me.TsHome.Visible = False
            Case 7, 8, 9 '09 1.08
                Me.tsBack.Enabled = IIf(PopDateIdx = 0, False, True)
                Me.tsNext.Enabled = IIf(PopDateIdx = PopDateArray.GetUpperBound(0), False, True)
                Me.TsHome.Visible = False
            Case 10
                Me.tsBack.Enabled = False
                Me.tsNext.Enabled = False
                Me.TsHome.Visible = False
                Me.TsLabel1.Text = "[Esc]閉じる"
        End Select
        ' Fills LinkLabel1, LinkIcon1 and PictureBox2 from the form controls. The handler loop
        ' below needs at least PicMaxKensu photo boxes.
        Call ControlArrayDefineSub(Me.LinkLabel1_0, Me.LinkLabel1_1, Me.LinkLabel1_2, Me.LinkIcon1_0, Me.LinkIcon1_1, Me.LinkIcon1_2,
                                   LinkLabel1, LinkIcon1, Me.PhotoPanel, PictureBox2, Me.ToolTip1)
        AddHandler Me.LinkLabel1_0.LinkClicked, AddressOf LinkLabel1_LinkClicked
        AddHandler Me.LinkLabel1_1.LinkClicked, AddressOf LinkLabel1_LinkClicked
        AddHandler Me.LinkLabel1_2.LinkClicked, AddressOf LinkLabel1_LinkClicked
        For i = 0 To PicMaxKensu - 1
            AddHandler PictureBox2(i).MouseClick, AddressOf PictureBox2_MouseClick
            AddHandler PictureBox2(i).MouseHover, AddressOf PictureBox2_MouseHover
            AddHandler PictureBox2(i).MouseLeave, AddressOf PictureBox2_MouseLeave
        Next i

        Me.BackColor = BaseLightColor
        Me.PictureBox1.Visible = False
        Me.RichTextBox1.ReadOnly = True
        Me.RichTextBox1.TabStop = False
        Me.RichTextBox1.Clear()
        Me.RichTextBox2.Text = ""
        Me.PictureBox8.BringToFront()
        Me.TsLabel2.Text = ""
        Me.LinkLabel1_0.Text = ""
        Me.LinkLabel1_1.Text = ""
        Me.LinkLabel1_2.Text = ""
        Call PathSetSub()

        Call splWeatherTextGetSub()

        ' Panel3 is the hover preview. It is moved onto the form so it can overlay the other
        ' controls.
        Me.Panel3.Parent = Me
        Me.Panel3.Visible = False
        Me.Label3.Text = ""
        Me.Label4.Text = ""

        ' The first build runs while the window still has its saved size, so the layout is
        ' computed for the final bounds before the children are hidden below.
        Call PhotoPanelInitSub(Me.Panel3, Me.ScrollWidth)
        TabControl1.SelectedIndex = curTabIdx
        PopDiaryDispSub(True)
        targetWidth = Me.Width
        targetHeight = Me.Height
        targetLeft = Me.Left
        targetTop = Me.Top
        Kaisu = 40
        ' The animation starts at the cursor. The intervals below are computed after this move and
        ' after the shrink to 136x39.
        Me.Location = New Point(Cursor.Position.X, Cursor.Position.Y)
        ' Windows keeps a captioned window at its minimum tracking size, 136x39; Mono does not, and a
        ' double-buffered form with no client area fails to paint, so the growth starts from there.
        ' Mono's anchoring does not recover the children's bounds after they were squeezed below zero,
        ' so the (hidden) children keep their layout until the window has its size again.
        Me.SuspendLayout()
        Me.Size = New Point(136, 39)
        ' CInt rounds each step. For example, a target width of 600 from 136 gives CInt(464/40) =
        ' 12, so 40 ticks would reach 616. The last tick therefore snaps to the exact target
        ' bounds.
        IntervalLeft = CInt((targetLeft - Me.Left) / Kaisu)
        IntervalTop = CInt((targetTop - Me.Top) / Kaisu)
        IntervalWidth = CInt((targetWidth - Me.Width) / Kaisu)
        IntervalHeight = CInt((targetHeight - Me.Height) / Kaisu)
        ' Hidden only after PopDiaryDispSub has positioned them. The final tick shows them again.
        Me.TabControl1.Visible = False
        Me.RichTextBox1.Visible = False
        Me.GroupBox1.Visible = False
        Me.Panel2.Visible = False
        Me.ToolStrip1.Visible = False
        Me.PhotoPanel.Visible = False
        Me.LinkPanel.Visible = False
        Me.VideoBox.Visible = False
        Ctr = 0
        Timer1.Interval = 10
        Timer1.Start()
    End Sub
    ''' <summary>
    ''' Runs every 10 ms for Kaisu ticks. Each tick moves and grows the window by the fixed
    ''' intervals.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Me.Left += IntervalLeft
        Me.Width += IntervalWidth
        Me.Top += IntervalTop
        Me.Height += IntervalHeight
        Ctr += 1
        ' Opacity rises linearly from 0.3 to 1. At Ctr = 20 of 40 it is 0.3 + 0.7 * 0.5 = 0.65.
        ' The cap guards against the value going above 1.
        Dim opa As Double = 0.3 + 0.7 * (Ctr / Kaisu)
        Me.Opacity = IIf(opa > 1, 1, opa)
        If Ctr = Kaisu Then
            Timer1.Stop()
            ' Snaps to the exact target, which removes the rounding drift of the per-tick steps.
            Me.Size = New Point(targetWidth, targetHeight)
            Me.Location = New Point(targetLeft, targetTop)
            Me.ResumeLayout()
            Me.MinimumSize = New Point(536, 500)
            ' TabControl1 comes back only in tabbed mode. GroupBox1 appears only on the
            ' topics/body page, matching PageSetSub.
            Me.TabControl1.Visible = (Me.TabControlFlag = 1)
            Me.GroupBox1.Visible = (curTabIdx = 0)
            Me.RichTextBox1.Visible = True
            Me.Panel2.Visible = True
            Me.ToolStrip1.Visible = True
            Me.PhotoPanel.Visible = True
            Me.LinkPanel.Visible = True
            ' Hidden with the rest in Load; shown again as BottomEditFunction decided, on a day with videos.
            Me.VideoBox.Visible = System.IO.Directory.Exists(VideoInfoFolderPath & Me.PopupDate.ToString("yyyyMMdd"))
            TabControl1.Select()
            ' Set last, so the handlers that wait for LoadSw only act on the finished layout.
            Me.LoadSw = True
        End If
    End Sub
    Public Sub Panel1_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles Panel1.Paint
        If Me.LoadSw Then
            ' Draws the grid over RichTextBox1 using the current font and the zoom setting. It is
            ' skipped until the animation has finished.
            GridDrawEngineSub(Me.RichTextBox1, fontName1, fontSize1, 2, 2, CInt(PopZoomHi))
        End If
    End Sub
    Public Sub FrmPopup_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        If Me.LoadSw Then
            GridDrawEngineSub(Me.RichTextBox1, fontName1, fontSize1, 2, 2, CInt(PopZoomHi))
        End If
    End Sub
    Public Sub Panel2_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles Panel2.Paint
        Dim cGradation = New LorraRia.Gradation()
        ' Fills Panel2 with a gradient from the base colours.
        cGradation.ControlGradation(Me.Panel2, e.Graphics, BaseMiddleColor, BaseLightColor, System.Drawing.SystemColors.Control, 3)
    End Sub
    Private Sub FrmPopup_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        If Me.LoadSw Then
            ' Repaints the whole form after a resize, which triggers the grid redraw in
            ' FrmPopup_Paint.
            Me.Invalidate()
        End If
    End Sub
    Private Sub FrmPopup_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Dim myForm As Form
        Dim rkey1 As Microsoft.Win32.RegistryKey
        Dim rkey2 As Microsoft.Win32.RegistryKey

        '位置とサイズ
        If Me.LoadSw Then
        Select Case DataType
            Case 1
                Call SaveSetting("TALNOREL_Diary.NP", "Popup", "meBound1", Me.Width & "," & Me.Height)
                Call SaveSetting("TALNOREL_Diary.NP", "Popup", "meLocation1", Me.Left & "," & Me.Top)
            Case 2
                Call SaveSetting("TALNOREL_Diary.NP", "Popup", "meBound2", Me.Width & "," & Me.Height)
                Call SaveSetting("TALNOREL_Diary.NP", "Popup", "meLocation2", Me.Left & "," & Me.Top)
            Case 3
                Call SaveSetting("TALNOREL_Diary.NP", "Popup", "meBound3", Me.Width & "," & Me.Height)
                Call SaveSetting("TALNOREL_Diary.NP", "Popup", "meLocation3", Me.Left & "," & Me.Top)
            Case 4
                Call SaveSetting("TALNOREL_Diary.NP", "Popup", "meBound4", Me.Width & "," & Me.Height)
                Call SaveSetting("TALNOREL_Diary.NP", "Popup", "meLocation4", Me.Left & "," & Me.Top)
            Case 5
                Call SaveSetting("TALNOREL_Diary.NP", "Popup", "meBound5", Me.Width & "," & Me.Height)
                Call SaveSetting("TALNOREL_Diary.NP", "Popup", "meLocation5", Me.Left & "," & Me.Top)
            Case 6
                Call SaveSetting("TALNOREL_Diary.NP", "Popup", "meBound6", Me.Width & "," & Me.Height)
                Call SaveSetting("TALNOREL_Diary.NP", "Popup", "meLocation6", Me.Left & "," & Me.Top)
            Case 7
                Call SaveSetting("TALNOREL_Diary.NP", "Popup", "meBound7", Me.Width & "," & Me.Height)
                Call SaveSetting("TALNOREL_Diary.NP", "Popup", "meLocation7", Me.Left & "," & Me.Top)
            Case 8
                Call SaveSetting("TALNOREL_Diary.NP", "Popup", "meBound8", Me.Width & "," & Me.Height)
                Call SaveSetting("TALNOREL_Diary.NP", "Popup", "meLocation8", Me.Left & "," & Me.Top)
            Case 9
                Call SaveSetting("TALNOREL_Diary.NP", "Popup", "meBound9", Me.Width & "," & Me.Height)
                Call SaveSetting("TALNOREL_Diary.NP", "Popup", "meLocation9", Me.Left & "," & Me.Top)
            Case 10
                Call SaveSetting("TALNOREL_Diary.NP", "Popup", "meBound10", Me.Width & "," & Me.Height)
                Call SaveSetting("TALNOREL_Diary.NP", "Popup", "meLocation10", Me.Left & "," & Me.Top)
        End Select
        End If

        'v1.06 Args Popup delete
        rkey1 = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(
                        "Software\VB and VBA Program Settings\TALNOREL_Diary.NP\StartUp", True)
        If Not rkey1 Is Nothing Then
            rkey1.DeleteValue("PopupPanelWidth", False)
            rkey1.DeleteValue("PopupPanelHeight", False)
            rkey1.DeleteValue("PopupPanelLayoutFlag", False)
            rkey1.DeleteValue("PopupPaneDistance", False)
            rkey1.Close()
        End If
        rkey2 = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(
                                   "Software\VB and VBA Program Settings\TALNOREL_Diary.NP\Popup", True)
        If Not rkey2 Is Nothing Then
            rkey2.DeleteValue("PanelDistance", False)
            rkey2.DeleteValue("LayoutFlag", False)
            rkey2.DeleteValue("meTop", False)
            rkey2.DeleteValue("meLeft", False)
            rkey2.DeleteValue("meWidth", False)
            rkey2.DeleteValue("meHeight", False)
            rkey2.DeleteValue("SpDistance1", False)
            rkey2.DeleteValue("SpDistance2", False)
            rkey2.DeleteValue("SpDistance3", False)
            rkey2.DeleteValue("SpDistance4", False)
            rkey2.DeleteValue("SpDistance5", False)
            rkey2.DeleteValue("SpDistance6", False)
            rkey2.DeleteValue("SpDistance7", False)
            rkey2.DeleteValue("SpDistance8", False)
            rkey2.DeleteValue("SpDistance9", False)
            rkey2.DeleteValue("SpDistance10", False)
            rkey2.Close()
        End If

        ' Closes the first open form named frmHelp. Exiting right away avoids iterating OpenForms
        ' after Close has changed it.
        For Each myForm In Application.OpenForms
            If myForm.Name = "frmHelp" Then
                myForm.Close()
                Exit Sub
            End If
        Next
    End Sub
    ''' <summary>
    ''' Lets the owner form refresh the popup after changing its own selection. Button states are
    ''' recomputed from whichever owner reference is set, then the day is redrawn in full. For the
    ''' batch view, the tab also returns to PopupPage.
    ''' </summary>
    Public Sub ReShow()
        If Not FmBatchView Is Nothing Then
            Me.tsBack.Enabled = IIf(FmBatchView.RowIdx = 0, False, True)
            Me.tsNext.Enabled = IIf(FmBatchView.RowIdx = FmBatchView.LastDay - 1, False, True)
            curTabIdx = PopupPage
        End If
        If Not FmTableView Is Nothing Then
            Me.tsBack.Enabled = IIf(FmTableView.TvDateIdx = 0, False, True)
            Me.tsNext.Enabled = IIf(FmTableView.TvDateIdx = FmTableView.CellPosArray.GetUpperBound(0), False, True)
        End If
        If Not FmWeatherView Is Nothing Then
            Me.tsBack.Enabled = IIf(FmWeatherView.WPicIdx = 0, False, True)
            Me.tsNext.Enabled = IIf(FmWeatherView.WPicIdx = FmWeatherView.WPosArray.GetUpperBound(0), False, True)
        End If
        If Not FmHealth Is Nothing Then
            Me.tsBack.Enabled = IIf(FmHealth.DateIdx = 0, False, True)
            Me.tsNext.Enabled = IIf(FmHealth.DateIdx = FmHealth.DateLbl.GetUpperBound(0), False, True)
        End If
        If Not FmSearch Is Nothing Then
            Me.tsBack.Enabled = IIf(PopDateIdx = 0, False, True)
            Me.tsNext.Enabled = IIf(PopDateIdx = PopDateArray.GetUpperBound(0), False, True)
        End If
        If Not FmMain Is Nothing Then
            Me.tsBack.Enabled = IIf(PopDateIdx = 0, False, True)
            Me.tsNext.Enabled = IIf(PopDateIdx = PopDateArray.GetUpperBound(0), False, True)
        End If
        Call PopDiaryDispSub(True)
    End Sub
    Private Sub ToolStrip1_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles tsExit.MouseEnter, tsBack.MouseEnter, tsNext.MouseEnter, TsTool.MouseEnter, TsHome.MouseEnter, TsHelp.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub
    Private Sub ToolStrip1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsExit.MouseLeave, tsBack.MouseLeave, tsNext.MouseLeave, TsTool.MouseLeave, TsHome.MouseLeave, TsHelp.MouseLeave
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Back and next do the same as the Left and Right keys in KeyProcessSub. Types 2 and 3 simply
    ''' move PopupDate by one day, and type 10 does nothing.
    ''' </summary>
    Private Sub ToolStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked
        Select Case e.ClickedItem.Name
            Case "tsExit"
                Me.Close()
            Case "tsBack"
                Select Case DataType
                    Case 1
                        Call NextBackSub1(-1)
                    Case 2, 3
                        PopupDate = PopupDate.AddDays(-1)
                        PopDiaryDispSub(True)
                    Case 4
                        Call NextBackSub4(-1)
                    Case 5
                        Call NextBackSub5(-1)
                    Case 6
                        Call NextBackSub6(-1)
                    Case 7, 8, 9
                        Call NextBackSub7(-1)
                End Select
            Case "tsNext"
                Select Case DataType
                    Case 1
                        Call NextBackSub1(1)
                    Case 2, 3
                        PopupDate = PopupDate.AddDays(1)
                        PopDiaryDispSub(True)
                    Case 4
                        Call NextBackSub4(1)
                    Case 5
                        Call NextBackSub5(1)
                    Case 6
                        Call NextBackSub6(1)
                    Case 7, 8, 9
                        Call NextBackSub7(1)
                End Select
            Case "TsTool"
                Dim FrmTool As New FrmTool1
                FrmTool.ArgFormType = "Popup"
                ' The tool dialog is modal, so it is disposed once ShowDialog returns.
                FrmTool.ShowDialog(Me)
                FrmTool.Dispose()
            Case "TsHelp"
                Dim FrmHelp As New TRZR_Help.NX.frmHelp
                FrmHelp.cmdLinkAddress = "Benri.htm#0068"
                ' Help is shown modelessly with this form as owner. FormClosing closes it along
                ' with the popup.
                FrmHelp.Show(Me)
        End Select
    End Sub

    Private Sub frmPopup_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles MyBase.KeyDown
        Call KeyProcessSub(e.KeyData)
        ' Every key press is suppressed after handling, so no keystroke reaches the read-only text
        ' box as typed input.
        e.SuppressKeyPress = True
    End Sub
    Private Sub KeyProcessSub(ByRef eKeyData As Keys)
        Select Case eKeyData
            Case Keys.Escape
                Me.Close()
            Case Keys.Left
                Select Case DataType
                    Case 1
                        Call NextBackSub1(-1)
                    Case 2, 3
                        PopupDate = PopupDate.AddDays(-1)
                        PopDiaryDispSub(True)
                    Case 4
                        Call NextBackSub4(-1)
                    Case 5
                        Call NextBackSub5(-1)
                    Case 6
                        Call NextBackSub6(-1)
                    Case 7, 8, 9
                        Call NextBackSub7(-1)
                    Case 10
                End Select
            Case Keys.Right
                Select Case DataType
                    Case 1
                        Call NextBackSub1(1)
                    Case 2, 3
                        PopupDate = PopupDate.AddDays(1)
                        PopDiaryDispSub(True)
                    Case 4
                        Call NextBackSub4(1)
                    Case 5
                        Call NextBackSub5(1)
                    Case 6
                        Call NextBackSub6(1)
                    Case 7, 8, 9
                        Call NextBackSub7(1)
                    Case 10
                End Select
            Case Keys.Up
                ' ScrollPos is exchanged with RichTextBox1 before and after the change. Up moves
                ' it 20 pixels toward the top and stops at 0. For example, a Y of 15 becomes 0,
                ' and a Y of 60 becomes 40.
                SendMessage(Me.RichTextBox1.Handle, &H4DD, 0, Me.ScrollPos)
                Me.ScrollPos.Y = IIf(Me.ScrollPos.Y < Me.ScrollWidth, 0, Me.ScrollPos.Y - Me.ScrollWidth)
                SendMessage(Me.RichTextBox1.Handle, &H4DE, 0, Me.ScrollPos)
            Case Keys.Down
                SendMessage(Me.RichTextBox1.Handle, &H4DD, 0, Me.ScrollPos)
                Dim yyy As Integer
                ' yyy is the bottom of the text plus a margin of 28 pixels scaled by PopZoomHi/10,
                ' which is 28 at the default zoom of 10. Scrolling happens only when yyy is past
                ' the box height, and by at most 20. For example, yyy = 410 with height 400
                ' scrolls by 10, and yyy = 528 scrolls by 20.
                yyy = CInt(Me.RichTextBox1.GetPositionFromCharIndex(Me.RichTextBox1.Text.Length).Y + 28 * (PopZoomHi * 0.1))
                If yyy >= Me.RichTextBox1.Height Then
                    If yyy - Me.RichTextBox1.Height < Me.ScrollWidth Then
                        Me.ScrollPos.Y = Me.ScrollPos.Y + (yyy - Me.RichTextBox1.Height)
                    Else
                        Me.ScrollPos.Y = Me.ScrollPos.Y + Me.ScrollWidth
                    End If
                End If
                SendMessage(Me.RichTextBox1.Handle, &H4DE, 0, Me.ScrollPos)
            Case Keys.F1, Keys.F2, Keys.F3, Keys.F4, Keys.F5, Keys.F6, Keys.F7, Keys.F8
                If TabControlFlag = 1 Then
                    ' The key name gives the tab index. For example, F3 yields "3", so i = 2. Tabs
                    ' with a blank title, beyond TabCount, or already selected are ignored. This
                    ' applies only in tabbed mode.
                    Dim i As Integer = CInt(eKeyData.ToString.Substring(1)) - 1
                    If i < Me.TabControl1.TabCount AndAlso i <> Me.TabControl1.SelectedIndex Then
                        If Not Me.TabControl1.TabPages(i).Text = "" Then
                            Me.TabControl1.SelectTab(i)
                        End If
                    End If
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Steps one date in the health view. The button-enabled state serves as the boundary check, so
    ''' the arrow keys stop at the same ends as the buttons.
    ''' </summary>
    Private Sub NextBackSub1(ByVal val As Integer)
        If FmHealth Is Nothing Then Exit Sub
        If val = 1 Then
            If tsNext.Enabled = False Then Exit Sub
        ElseIf val = -1 Then
            If tsBack.Enabled = False Then Exit Sub
        End If

        ' Clears the old date label's highlight before moving DateIdx. The new label is then
        ' marked black and scrolled into view on the owner form.
        FmHealth.DateLbl(FmHealth.DateIdx).BackColor = Color.Transparent
        FmHealth.DateIdx += val
        tsBack.Enabled = IIf(FmHealth.DateIdx = 0, False, True)
        tsNext.Enabled = IIf(FmHealth.DateIdx = FmHealth.DateLbl.GetUpperBound(0), False, True)
        FmHealth.DateLbl(FmHealth.DateIdx).BackColor = Color.Black
        ' The popup moves by exactly val days, in step with the owner's index.
        PopupDate = PopupDate.AddDays(val)
        PopDiaryDispSub(True)
        FmHealth.Panel1.ScrollControlIntoView(FmHealth.DateLbl(FmHealth.DateIdx))
        FmHealth.ScrollIntoViewSub()

    End Sub
    Private Sub NextBackSub3(ByVal val As Integer)
        Dim ee As Exception
        ' Steps through PopDateArray, taking the date from the array instead of adding days. Both
        ' ends are checked directly against PopDateIdx.
        If val < 0 Then If PopDateIdx = 0 Then Exit Sub
        If val > 0 Then If PopDateIdx = PopDateArray.GetUpperBound(0) Then Exit Sub

        Try
            PopDateIdx += val
            PopupDate = PopDateArray(PopDateIdx)
            tsBack.Enabled = IIf(PopDateIdx = 0, False, True)
            tsNext.Enabled = IIf(PopDateIdx = PopDateArray.GetUpperBound(0), False, True)
            Call PopDiaryDispSub(True)

        Catch ee
        End Try

    End Sub
    ''' <summary>
    ''' Steps one cell in the table view. Each date occupies two adjacent grid columns, ColIdx*2 and
    ''' ColIdx*2+1. Both are restored to the plain background, then both are highlighted at the new
    ''' CellPosArray position.
    ''' </summary>
    Private Sub NextBackSub4(ByVal val As Integer)
        If FmTableView Is Nothing Then Exit Sub
        If val = 1 Then
            If tsNext.Enabled = False Then Exit Sub
        ElseIf val = -1 Then
            If tsBack.Enabled = False Then Exit Sub
        End If
        FmTableView.DataGridView1(FmTableView.ColIdx * 2, FmTableView.RowIdx).Style.BackColor =
                                        CType(IIf(DarkMode, BaseMiddleColor, Color.White), Color)
        FmTableView.DataGridView1(FmTableView.ColIdx * 2 + 1, FmTableView.RowIdx).Style.BackColor =
                                        CType(IIf(DarkMode, BaseMiddleColor, Color.White), Color)
        FmTableView.TvDateIdx = FmTableView.TvDateIdx + val
        tsBack.Enabled = IIf(FmTableView.TvDateIdx = 0, False, True)
        tsNext.Enabled = IIf(FmTableView.TvDateIdx = FmTableView.CellPosArray.GetUpperBound(0), False, True)
        FmTableView.ColIdx = FmTableView.CellPosArray(FmTableView.TvDateIdx).X
        FmTableView.RowIdx = FmTableView.CellPosArray(FmTableView.TvDateIdx).Y
        With FmTableView.CellPosArray(FmTableView.TvDateIdx)
            FmTableView.DataGridView1(.X * 2, .Y).Style.BackColor = CType(
                                            IIf(DarkMode, Color.DarkSlateBlue, Color.Honeydew), Color)
            FmTableView.DataGridView1(.X * 2 + 1, .Y).Style.BackColor = CType(
                                            IIf(DarkMode, Color.DarkSlateBlue, Color.Honeydew), Color)
        End With

        ' PopupDate moves by val days, independently of what CellPosArray holds.
        PopupDate = PopupDate.AddDays(val)
        PopDiaryDispSub(True)

    End Sub
    ''' <summary>
    ''' Steps one row in the batch view. The last usable row is LastDay - 1, and the new row is
    ''' scrolled to the top of the grid.
    ''' </summary>
    Private Sub NextBackSub5(ByVal val As Integer)
        If FmBatchView Is Nothing Then Exit Sub
        If val = 1 Then
            If tsNext.Enabled = False Then Exit Sub
        ElseIf val = -1 Then
            If tsBack.Enabled = False Then Exit Sub
        End If
        Me.FmBatchView.DataGridViewEx1(Me.FmBatchView.ColIdx, Me.FmBatchView.RowIdx).Style.BackColor =
                                            CType(IIf(DarkMode, BaseMiddleColor, Color.White), Color)
        Me.FmBatchView.RowIdx += val
        tsBack.Enabled = IIf(Me.FmBatchView.RowIdx = 0, False, True)
        tsNext.Enabled = IIf(Me.FmBatchView.RowIdx = Me.FmBatchView.LastDay - 1, False, True)
        Me.FmBatchView.DataGridViewEx1(Me.FmBatchView.ColIdx, Me.FmBatchView.RowIdx).Style.BackColor =
                            CType(IIf(DarkMode, Color.DarkSlateGray, Color.Azure), Color)
        Me.FmBatchView.DataGridViewEx1.FirstDisplayedScrollingRowIndex = Me.FmBatchView.RowIdx
        PopupDate = PopupDate.AddDays(val)
        PopDiaryDispSub(True)
    End Sub
    ''' <summary>
    ''' Steps in the weather view. WPosArray maps the step position WPicIdx to an index in WPicBox.
    ''' The old box loses its highlight and the new box becomes Honeydew.
    ''' </summary>
    Private Sub NextBackSub6(ByVal val As Integer)
        If FmWeatherView Is Nothing Then Exit Sub
        If val = 1 Then
            If tsNext.Enabled = False Then Exit Sub
        ElseIf val = -1 Then
            If tsBack.Enabled = False Then Exit Sub
        End If
        Dim WPicIdx As Integer
        WPicIdx = Me.FmWeatherView.WPosArray(Me.FmWeatherView.WPicIdx)
        Me.FmWeatherView.WPicBox(WPicIdx).BackColor = Color.Transparent

        Me.FmWeatherView.WPicIdx += val
        tsBack.Enabled = IIf(Me.FmWeatherView.WPicIdx = 0, False, True)
        tsNext.Enabled = IIf(Me.FmWeatherView.WPicIdx = Me.FmWeatherView.WPosArray.GetUpperBound(0), False, True)
        WPicIdx = Me.FmWeatherView.WPosArray(Me.FmWeatherView.WPicIdx)
        Me.FmWeatherView.WPicBox(WPicIdx).BackColor = Color.Honeydew
        PopupDate = PopupDate.AddDays(val)
        PopDiaryDispSub(True)
    End Sub
    ''' <summary>
    ''' Used by types 7, 8 and 9. The next date is read from PopDateArray, so the days shown need
    ''' not be consecutive. The bounds are checked against PopDateIdx, not against the buttons.
    ''' </summary>
    Private Sub NextBackSub7(ByVal val As Integer)
        Dim ee As Exception
        If val < 0 Then If PopDateIdx = 0 Then Exit Sub
        If val > 0 Then If PopDateIdx = PopDateArray.GetUpperBound(0) Then Exit Sub

        Try
            PopDateIdx += val
            PopupDate = PopDateArray(PopDateIdx)
            tsBack.Enabled = IIf(PopDateIdx = 0, False, True)
            tsNext.Enabled = IIf(PopDateIdx = PopDateArray.GetUpperBound(0), False, True)
            Call PopDiaryDispSub(True)

        Catch ee
        End Try

    End Sub
    ''' <summary>
    ''' Blocks switching to a tab with a blank title. Otherwise it records SelectedIndex as the
    ''' current tab and redraws without rebuilding the title, tab titles or photos.
    ''' </summary>
    Private Sub TabControl1_Selecting(ByVal sender As Object, ByVal e As TabControlCancelEventArgs) Handles TabControl1.Selecting
        If LoadSw Then
            Dim hozon As String = TabControl1.TabPages(e.TabPageIndex).Text
            If hozon = "" Then e.Cancel = True : Exit Sub
            curTabIdx = TabControl1.SelectedIndex
            PopDiaryDispSub(False)
            Me.Invalidate()
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the popup for PopupDate and curTabIdx. It fills the bottom photo, video and link
    ''' strip, sizes the page area, fills topics and body, and highlights search terms for type 8.
    ''' When PhotoYes is set, it also rebuilds the title and the tab titles. Tab icons are refreshed
    ''' each time.
    ''' </summary>
    Public Sub PopDiaryDispSub(ByVal PhotoYes As Boolean)
        Dim i As Integer
        Dim hozonBack As Boolean
        Dim hozonNext As Boolean

        Dim bBtmPhotoYes As Boolean

        ' For every type except 1, back/next are disabled and pending messages pumped while the
        ' day is rebuilt. Their saved states are restored at the end.
        If Me.DataType <> 1 Then
            hozonBack = tsBack.Enabled
            hozonNext = tsNext.Enabled
            tsBack.Enabled = False
            tsNext.Enabled = False
            Application.DoEvents()
        End If

        Me.TsLabel2.Text = ""
        '下部ツールバーの状態設定
        bBtmPhotoYes = Module2.BottomEditFunction(Me.PopupDate, Me.VideoBox, Me.PhotoPanel, Me.LinkLabel1, Me.LinkIcon1,
                                                  Me.PictureBox2, Me.ToolTip1, Me)
        If picKensu > 0 Then Me.TsLabel2.Text = "写真をｸﾘｯｸすると拡大表示します"
        ' The page area leaves room for the bottom strip when a video box is visible, any photo is
        ' present, or BottomEditFunction returned True.
        Me.TabHeightSw = CType(IIf(Me.VideoBox.Visible = False AndAlso picKensu = 0 AndAlso bBtmPhotoYes = False,
                          False, True), Boolean)
        Call PageSetSub()
        'トピックスと本文
        Call TopicsAndHonbunEditSub(Me.PopupDate, curTabIdx, Me.Panel1, Me.GroupBox1, Me.RichTextBox2,
                                    Me.RichTextBox1, PopZoomHi, Me.TsLabel2)

        If DataType = 8 Then
            Call SearchColorSetSub(Me.RichTextBox1)
            Call SearchColorSetSub(Me.RichTextBox2)
        End If
        If PhotoYes Then
            'Title   w/weather
            Call TitleEditSub(Me.PopupDate, Me.Label1, Me.Label2, Me.Label6, Me.Label10, Me.PictureBox1)
            'Tab
            If Me.TabControlFlag = 1 Then
                Dim jj As Integer
                ' Pads the tab control to 8 pages, then removes pages from the end until exactly
                ' curTabSu remain.
                If TabControl1.TabCount < 8 Then
                    For jj = TabControl1.TabCount To 7
                        TabControl1.TabPages.Add(New TabPage())
                    Next
                End If
                For jj = TabControl1.TabCount - 1 To curTabSu Step -1
                    TabControl1.TabPages.Remove(TabControl1.TabPages(jj))
                Next
                TabControl1.TabPages(0).Text = "トピックス/本文(F1)"
                For i = 1 To curTabSu - 1
                    ' pageOrder holds page numbers as text. Subtracting 2 indexes the tab-name
                    ' arrays, so "3" maps to index 1. The custom name wins over the default name
                    ' unless it is empty, and the F-key hint is i + 1.
                    Dim idx As Integer = CInt(pageOrder(i)) - 2
                    TabControl1.TabPages(i).Text = CStr(IIf(curTabName(idx) = "", tabName(idx), curTabName(idx))) & "(F" & i + 1 & ")"
                    TabControl1.TabPages(i).ImageIndex = -1
                Next
            Else
                If curTabIdx = 0 Then
                    Me.Label7.Text = "トピックス/本文"
                Else
                    Dim idx As Integer = CInt(pageOrder(curTabIdx)) - 2
                    Me.Label7.Text = CStr(IIf(curTabName(idx) = "", tabName(idx), curTabName(idx)))
                End If
            End If
        End If
        'TabControlの表示（以降はTabsイベントではないので、手動で記録する）
        '無条件記録(8.41)→文字項目がある時のみ　→09 1.06   文字項目がある時のみ記録(後者に変更)
        If Me.TabControlFlag = 1 Then
            Me.TabControl1.ImageList = Me.ImageList1
            ' Image 1 marks a page whose buffer has text. For the first page, text in RichTextBox2
            ' also counts. The loop below then gives the current page image 0, replacing its mark.
            Me.TabControl1.TabPages(0).ImageIndex = IIf(RtfBuffer(CInt(pageOrder(0)) - 1).Text <> "" Or RichTextBox2.Text <> "", 1, -1)
            For i = 1 To curTabSu - 1
                Me.TabControl1.TabPages(i).ImageIndex = IIf(RtfBuffer(CInt(pageOrder(i)) - 1).Text <> "", 1, -1)
            Next
            For i = 0 To curTabSu - 1
                If i = curTabIdx Then
                    Me.TabControl1.TabPages(i).ImageIndex = 0
                End If
            Next
        End If
        If Me.DataType <> 1 Then
            tsBack.Enabled = hozonBack
            tsNext.Enabled = hozonNext
        End If
        ' Places the caret at the start and scrolls there, so each new day opens at the top of its
        ' text.
        Me.RichTextBox1.Select(0, 0)
        Me.RichTextBox1.ScrollToCaret()
    End Sub
    Private Sub PageSetSub()
        'BottomEditFunctionでTabControl.Heightを退避させてから設定しないと、範囲外となりエラーとなることあり
        If Not Me.TabHeightSw Then
            ' Without the bottom strip, the page area reaches down to 4 pixels above the toolbar.
            ' With the strip, it stops 4 pixels above PhotoPanel.
            Me.TabControl1.Height = Me.ToolStrip1.Top - Me.TabControl1.Top - 4
        Else
            Me.TabControl1.Height = Me.PhotoPanel.Top - Me.TabControl1.Top - 4
        End If

        TabControl1.BringToFront()
        Select Case Me.TabControlFlag
            Case 1
                Me.TabControl1.Visible = True
                '必要があればPanel1をタブコントロールに移動
                Me.Panel1.Parent = Me.TabControl1.TabPages(TabControl1.SelectedIndex)
                Me.Panel1.Location = New Point(0, 0)
                Me.Panel1.Size = TabControl1.TabPages(TabControl1.SelectedIndex).Size
                Me.Label7.Visible = False
            Case 3
                Me.TabControl1.Visible = False
                '必要があればPanel1をフォームに移動
                Me.Panel1.Parent = Me
                Me.Panel1.Location = New Point(0, TabControl1.Top)
                Me.Panel1.Size = TabControl1.Size
                Me.Label7.Visible = True
        End Select
        Me.Panel1.BringToFront()
        If curTabIdx = 0 Then
            Me.GroupBox1.Visible = True
            ' RichTextBox1 keeps a 12-pixel margin on each side and 8 pixels at the bottom. For
            ' example, on a non-first page in a 500x400 panel, it sits at (12,8) with size
            ' 476x384.
            Me.RichTextBox1.Location = New Point(12, Me.GroupBox1.Bottom + 8)
            Me.RichTextBox1.Size = New Size(Me.Panel1.Width - 24, Me.Panel1.Height - Me.RichTextBox1.Top - 8)
        Else
            Me.GroupBox1.Visible = False
            Me.RichTextBox1.Location = New Point(12, 8)
            Me.RichTextBox1.Size = New Size(Me.Panel1.Width - 24, Me.Panel1.Height - Me.RichTextBox1.Top - 8)
        End If

        Me.RichTextBox1.BringToFront()
        PictureBox8.BringToFront()
    End Sub
    ''' <summary>
    ''' Splits SearchString on single spaces and marks every occurrence of each term in bold red.
    ''' </summary>
    Private Sub SearchColorSetSub(ByRef RTB As RichTextBox)
        Dim sStrs() As String = Split(Me.SearchString, " ")
        Dim pos1 As Integer
        Dim ch As CompareInfo = CultureInfo.CurrentCulture.CompareInfo
        Dim Total As Integer = 0
        Dim i As Integer

        For i = 0 To sStrs.GetUpperBound(0)
            Dim spos As Integer = 0
            Do
                ' When CheckState is set, the match uses the culture's default comparison.
                ' Otherwise it also ignores case, full-width versus half-width forms, and hiragana
                ' versus katakana.
                If Me.CheckState Then
                    pos1 = ch.IndexOf(RTB.Text, sStrs(i), spos)
                Else
                    pos1 = ch.IndexOf(RTB.Text, sStrs(i), spos,
                            CompareOptions.IgnoreKanaType Or CompareOptions.IgnoreWidth Or CompareOptions.IgnoreCase)
                End If
                If pos1 <> -1 Then
                    Total += 1
                    RTB.Select(pos1, sStrs(i).Length)
                    RTB.SelectionFont = New Font(fontName1, CSng(fontSize1), FontStyle.Bold)
                    RTB.SelectionColor = System.Drawing.Color.Red
                    RTB.SelectionLength = 0
                    ' Restarting one character after the match also finds overlapping occurrences.
                    ' The loop ends when no match remains or the start would reach the end of the
                    ' text.
                    spos = pos1 + 1
                End If
            Loop Until pos1 = -1 OrElse pos1 + 1 >= RTB.TextLength
        Next
    End Sub
    'ｲﾍﾞﾝﾄ関数==================================================================
    Private Sub PictureBox2_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not Me.LoadSw Then Exit Sub
        If CType(sender, PictureBox).Location.X < 0 Then
            CType(sender, PictureBox).Select()
            Exit Sub
        End If
        If CType(sender, PictureBox).Right > PhotoPanel.Width Then
            CType(sender, PictureBox).Select()
            Exit Sub
        End If
        ' The Visible check keeps a second hover from replacing tempImage before MouseLeave has
        ' restored the first image.
        If Not Me.Panel3.Visible Then
            PopupHoverSub(sender, Me.PopupDate, Me.Panel3, Me.PictureBox3,
                             Me.Label3, Me.Label4, Me.Label5)
            Dim img_X As Integer = Cursor.Position.X - Me.Left
            ' The preview is placed at the cursor's X relative to the form, but kept ScrollWidth
            ' pixels inside the right edge. For example, with form width 800, panel width 300 and
            ' X 600, the total of 900 exceeds 780, so Left becomes 480. Top puts the preview above
            ' the cursor.
            Me.Panel3.Left = CInt(IIf(img_X + Me.Panel3.Width > Me.Width - ScrollWidth,
                                      Me.Width - Me.Panel3.Width - ScrollWidth, img_X))
            Me.Panel3.Top = Cursor.Position.Y - Me.Top - Me.Panel3.Height - 52
            Me.Panel3.BringToFront()
            Me.Panel3.Visible = True
            Dim SIO As LorraRia.SetImageOpacity
            ' The original image is kept in tempImage and a half-opacity copy is shown in its
            ' place. MouseLeave puts the original back.
            tempImage = CType(sender, PictureBox).Image
            SIO = New LorraRia.SetImageOpacity
            CType(sender, PictureBox).Image = SIO.SetImageOpacity(CType(sender, PictureBox).Image, 0.5)
            SIO.Dispose()
        End If
    End Sub
    Private Sub PictureBox2_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not tempImage Is Nothing Then
            ' Restores the original thumbnail and disposes the dimmed copy. It then hides the
            ' preview and returns focus to the tabs or the text.
            Dim halfImage As Image = CType(sender, PictureBox).Image
            CType(sender, PictureBox).Image = tempImage
            tempImage = Nothing
            If Not halfImage Is Nothing Then halfImage.Dispose()
        End If

        Me.Panel3.Visible = False
        Me.Invalidate()
        If TabControl1.Visible Then
            TabControl1.Focus()
        Else
            RichTextBox1.Focus()
        End If

    End Sub
    Public Sub panel3_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles Panel3.Paint
        ' Draws the gradient background and the preview contents only while the preview is
        ' showing.
        If Me.Panel3.Visible = False Then Exit Sub
        'Panel3の内容描画
        Dim cGradation = New LorraRia.Gradation()
        cGradation.ControlGradation(Me.Panel3, e.Graphics, BaseMiddleColor, Color.White, System.Drawing.SystemColors.Control, 3)
        PhotoPanelPaintSub(Me.Panel3, Me.ScrollWidth, e)
    End Sub
    Public Sub PictureBox2_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs)
        Dim idx As Short
        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            ' The photo index is read from the last three characters of the box name, which must
            ' be digits. For example, a name ending in 005 gives 5. Only a left click enlarges the
            ' photo.
            idx = CType(Strings.Right(CType(sender, PictureBox).Name, 3), Short)
            Dim PE = New BelraRa.NX.PhotoEnlarge()
            PE.PhotoEnlarge(Me.PopupDate, idx)
            If TabControl1.Visible Then
                TabControl1.Focus()
            Else
                RichTextBox1.Focus()
            End If
        End If
    End Sub
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Dim val As String
        Dim selPage As Integer
        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            ' The last character of the link label's name gives its slot from 0 to 2. The label's
            ' Tag carries the link target, which is passed on with the selected tab index.
            val = CType(LinkLabel1(CInt(Microsoft.VisualBasic.Right(CStr(sender.name), 1))).Tag, String)
            Dim lnk As New TRZR_LinkFile.NX.clsFileLinkClick()

            selPage = TabControl1.SelectedIndex
            lnk.FileLinkClick(val, selPage, Me)

            If TabControl1.Visible Then
                TabControl1.Focus()
            Else
                RichTextBox1.Focus()
            End If
        End If
    End Sub
    Private Sub RichTextBox1_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles RichTextBox1.MouseDown
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            Me.ContextMenuStrip3.Show(New Point(System.Windows.Forms.Cursor.Position.X, System.Windows.Forms.Cursor.Position.Y))
        End If
    End Sub
    Private Sub ContextMenuStrip3_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip3.Opening
        Call New LorraRia.DarkMode().DarkMode_ContextMenuStrip_Sub(DarkMode, Me.ContextMenuStrip3, BaseMiddleColor2)
        Me.csCopy.Enabled = True
    End Sub
    Private Sub ContextMenuStrip3_ItemClicked(ByVal sender As Object, ByVal e As ToolStripItemClickedEventArgs) Handles ContextMenuStrip3.ItemClicked
        Select Case e.ClickedItem.Name
            Case "csCopy"
                ' With no selection, the whole text is copied and the selection cleared
                ' afterwards. The clipboard content is then pasted into a scratch RichTextBox, run
                ' through the dark-mode routine and copied again, so the clipboard holds that
                ' processed version.
                If Me.RichTextBox1.SelectionLength = 0 Then
                    Me.RichTextBox1.SelectAll()
                    Me.RichTextBox1.Copy()
                    Me.RichTextBox1.SelectionLength = 0
                Else
                    Me.RichTextBox1.Copy()
                End If
                Dim RTB As New RichTextBox
                RTB.Paste()
                Call New LorraRia.DarkMode().DarkMode_RichTextBox_Sub_2(DarkMode, RTB)
                RTB.SelectAll()
                RTB.Copy()
                RTB.Dispose()
        End Select
    End Sub
    Private Sub RichTextBox1_VScroll(ByVal sender As Object, ByVal e As EventArgs) Handles RichTextBox1.VScroll
        ' Repaints Panel1 on scroll so the grid drawn by GridDrawEngineSub follows the text.
        If Me.LoadSw Then Me.Panel1.Invalidate()
    End Sub
    Private Sub RichtextBox1_LinkClicked(sender As Object, e As LinkClickedEventArgs) Handles RichTextBox1.LinkClicked
        Dim lnk As New LorraRia.HtmlLinkClicked
        lnk.HtmlLinkClicked(e.LinkText)
    End Sub
    Private Sub VideoBox_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles VideoBox.MouseMove
        ' Builds and shows the video menu for the current day on every mouse move over VideoBox.
        Call ContextMenuStrip2CreateAndDispSub(Me.ContextMenuStrip2, Me.PopupDate)
    End Sub
    Private Sub ContextMenuStrip2_ItemClicked(ByVal sender As Object, ByVal e As ToolStripItemClickedEventArgs) Handles ContextMenuStrip2.ItemClicked
        ' Each item's Tag is the file to start. Under Option Strict Off, a Nothing Tag compares
        ' equal to "" and is skipped. If starting the file fails, the menu closes and the path is
        ' reported.
        If e.ClickedItem.Tag <> "" Then
            Try
                Call System.Diagnostics.Process.Start(e.ClickedItem.Tag)
                Me.RichTextBox1.SelectionStart = 0
            Catch ee As Exception
                Me.ContextMenuStrip2.Close()
                MsgBox("動画ファイルが異常なため、再生することができません" & vbCrLf & vbCrLf & e.ClickedItem.Tag,
                            MsgBoxStyle.MsgBoxSetForeground + MsgBoxStyle.Critical, "徒然DiaryPopup.NX")
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Replaces the toolstrip's own item tooltips with ToolTip1 as a balloon, showing the hovered
    ''' button's ToolTipText for 5 seconds. This handler runs alongside ToolStrip1_MouseEnter, which
    ''' sets the hand cursor.
    ''' </summary>
    Private Sub ToolStrip1Button_MouseEnter(sender As Object, e As EventArgs) Handles tsExit.MouseEnter, tsBack.MouseEnter, tsNext.MouseEnter, TsTool.MouseEnter, TsHome.MouseEnter, TsHelp.MouseEnter
        ToolStrip1.ShowItemToolTips = False
        ToolTip1.IsBalloon = True
        ToolTip1.AutoPopDelay = 5000
        ToolTip1.SetToolTip(ToolStrip1, sender.tooltiptext)
    End Sub
    Private Sub ToolStrip1_MouseMove(sender As Object, e As MouseEventArgs) Handles ToolStrip1.MouseMove
        ' Away from any button, the strip's own item tooltips come back and the balloon text is
        ' cleared.
        If Not TypeOf ToolStrip1.GetItemAt(e.Location) Is ToolStripButton Then
            ToolStrip1.ShowItemToolTips = True
            ToolTip1.SetToolTip(ToolStrip1, "")
        End If
    End Sub

    Private Sub ToolTip1_Popup(sender As Object, e As PopupEventArgs) Handles ToolTip1.Popup
        ' Every ToolTip1 popup is forced to 500x50 pixels.
        e.ToolTipSize = New Size(500, 50)
    End Sub
End Class
End Namespace
