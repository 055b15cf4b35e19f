' Shows photo folders named by date in a year/month/day tree or a flat list, and for a selected
' day lays out its photos as scalable tiles next to that day's diary text. Selection drives
' everything: AfterSelect on a Day node calls photoDispSub to load images and captions into
' control arrays built once in Shown, then DiaryEditSub to merge the day's diary pages into a
' read-only rich text box that GridDrawSub rules with lines. Manual stepping (buttons and arrow
' keys) and the timed slideshow both pick a neighbour with GetPrevNode or GetNextNode and then set
' SelectedNode. LoadSw stays False until Shown has built the arrays and the tree, and until then
' the resize, paint, scroll and trackbar handlers do nothing. Window, splitter, zoom and view
' settings are read at Load and written back when they change or when the form closes.
Option Explicit On
Imports System.IO
Imports Microsoft.Win32
Imports LorraRia
Imports BelraRa.NX
Namespace QuaroRo.NX

Public Class frmNormalView

#Region "<変数宣言>"
    ''' <summary>
    ''' Set True only at the end of frmNormalView_Shown. The resize, paint, scroll and trackbar
    ''' handlers test it so they never touch the control arrays or the tree before these exist. This
    ''' includes the trackbar change raised when RegistryGetSub1 sets its value during Load.
    ''' </summary>
    Private LoadSw As Boolean = False
    ''' <summary>
    ''' BlinkSw toggles 0/1 for the button blink. picKensu is the photo count of the shown date.
    ''' </summary>
    Private autoSlideSw As Integer '0:非自動、1：自動Up中、2:自動down中
    Private BlinkSw As Integer
    ''' <summary>
    ''' Holds the date of the Day node on display. AfterSelect resets it to Nothing for Root, Year
    ''' and Month nodes, and SplitterMoved relies on that to skip relayout when no photos are shown.
    ''' </summary>
    Private curDate As Date = Nothing
    ''' <summary>
    ''' These are parallel control arrays sized to PicMaxKensu in Shown. Slot 0 holds the designer's
    ''' *_0000 controls and ControlArrayDefineSub creates the rest, so index i in every array
    ''' belongs to the same photo tile.
    ''' </summary>
    Private GroupBox1() As System.Windows.Forms.GroupBox
    Private PictureBox1() As System.Windows.Forms.PictureBox
    Private PictureBox2() As System.Windows.Forms.PictureBox
    Private PictureBox3() As System.Windows.Forms.PictureBox
    Private LblComment() As System.Windows.Forms.Label
    Private picKensu As Integer
    ''' <summary>
    ''' Per-photo data for the current day, reallocated by photoDispSub on each display. Only the
    ''' first picKensu entries are filled. picImageArray keeps the images so they can be disposed
    ''' before the next day loads.
    ''' </summary>
    Private picPath() As String
    Private picFileNameArray() As String
    Private picImageArray() As Image
    ''' <summary>
    ''' Persisted view choices read in RegistryGetSub1. A value of 0 selects the tree view and
    ''' ascending order, and any other value selects the flat list and descending order. Load turns
    ''' them into menu check marks, and the rest of the code reads the check marks instead.
    ''' </summary>
    Private nTreeFlatSw As Integer
    Private nOrderSw As Integer
    ''' <summary>
    ''' Filled by DiarySplit in DiaryEditSub. RtfTopics holds the text placed first, RtfBuffer has
    ''' eight boxes for the pages, and curTabName holds their headings. pageOrder lists one-based
    ''' buffer numbers in display order.
    ''' </summary>
    Private RtfTopics As RichTextBox = New RichTextBox
    Private RtfBuffer(7) As RichTextBox
    Private curTabName(6) As String
    Private pageOrder(7) As String
    Private TabSu As Integer
    ''' <summary>
    ''' The Year and Month nodes last shown. When navigation moves to a node under a different
    ''' parent, these are collapsed so only the current branch stays open.
    ''' </summary>
    Private OldYearNd As TreeNode = Nothing
    Private OldMonthNd As TreeNode = Nothing
    ''' <summary>
    ''' Zoom factor from the trackbar, computed as Value / 5 + 1. A value of 0 gives 1 and a value
    ''' of 3 gives 1.6, so a 200-pixel-wide tile becomes 320 pixels wide.
    ''' </summary>
    Private Ritu As Single = 1
    ''' <summary>
    ''' The tile size captured in Load before any scaling. Every zoom multiplies these values, so
    ''' repeated trackbar changes never compound.
    ''' </summary>
    Private GrpIniWidth As Integer
    Private GrpIniHeight As Integer
    ''' <summary>
    ''' Set as a side effect of DiaryDataCheck, which must run before DiaryReadWrite.diaryLoad reads
    ''' these paths.
    ''' </summary>
    Private rtfFile As String
    Private datFile As String
    ''' <summary>
    ''' Passed to and from the rich text box by SendMessage when the Up and Down keys scroll the
    ''' diary. It keeps its last value between key presses.
    ''' </summary>
    Private ScrollPos As Point
#Disable Warning IDE1006 ' 命名スタイル
    ''' <summary>
    ''' Used in three places: as the keyboard scroll step for the diary, as the top and side margin
    ''' of each photo in its tile, and as the line spacing value in dySpacingAndLineSpacingResetSub.
    ''' Changing it changes all three.
    ''' </summary>
    Private Const ScrollWidth As Integer = 20
#Enable Warning IDE1006 ' 命名スタイル
#End Region

#Region "<Win32API>"
#End Region

    ''' <summary>
    ''' ShowDialog runs inside the constructor, so New returns only after the form closes, and Load
    ''' and Shown both run during that call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        StartupSub()
        ShowDialog()
    End Sub

#Region "<フォームのロードシェイプ等>"
    ''' <summary>
    ''' Runs before Shown. It applies dark or light colours, reads the saved settings, hides the
    ''' *_0000 template controls until photoDispSub fills them, and records the tile size that zoom
    ''' scales from.
    ''' </summary>
    Private Sub frmNormalView_Load(sender As Object, e As EventArgs) Handles Me.Load
        DarkMode = GetSetting("TALNOREL_Diary.NP", "StartUp", "DarkMode", "False")
        Dim ConGr As New LorraRia.DarkMode
        ConGr.ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)
        TreeView1.BackColor = IIf(DarkMode, BaseMiddleColor, BaseLightColor)
        RichTextBox1.BackColor = IIf(DarkMode, BaseMiddleColor, Color.White)
        SplitContainer1.BackColor = BaseMiddleColor2
        SplitContainer1.Panel2.BackColor = IIf(DarkMode, BaseMiddleColor, BaseLightColor)
        ' Publishes this instance through the shared fmNormalView variable.
        fmNormalView = Me
        RegistryGetSub1()
        Me.BackColor = Color.Gray
        TreeView1.BorderStyle = BorderStyle.None
        GroupBox1_0000.Visible = False
        PictureBox1_0000.Visible = False
        PictureBox2_0000.Visible = False
        PictureBox3_0000.Visible = False
        LblComment_0000.ForeColor = Color.White
        Panel1.Visible = False
        TrackBar1.Visible = False
        tsAutoStop.Enabled = False
        ssLabel1.Text = ""
        ssLabel2.Text = ""
        ssLabel3.Text = ""
        Label1.BackColor = BaseMiddleColor2
        Label1.Parent = Me
        Label1.Visible = False
        ' Read after RegistryGetSub1 but before Shown applies Ritu, so these values stay the
        ' unscaled size.
        GrpIniWidth = GroupBox1_0000.Width
        GrpIniHeight = GroupBox1_0000.Height
        autoSlideSw = 0
        picKensu = 0
        ' From here on, the check marks (not the stored numbers) are what TreeViewLoadSub,
        ' GetPrevNode and GetNextNode test.
        If nTreeFlatSw = 0 Then
            tsTree.Checked = True
        Else
            tsFlat.Checked = True
        End If
        If nOrderSw = 0 Then
            tsAcsendingOrder.Checked = True
        Else
            tsDecsendingOrder.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' While a Day is shown, the photo panel and trackbar stay hidden for the whole drag, and
    ''' ResizeEnd shows them again. The ruled lines are redrawn after DoEvents has let the box
    ''' repaint.
    ''' </summary>
    Private Sub frmNormalView_ResizeBegin(sender As Object, e As EventArgs) Handles Me.ResizeBegin
        If LoadSw = False Then
            Exit Sub
        End If
        ' TreeNode.Tag holds the node level as "Root", "Year", "Month" or "Day", set in
        ' TreeViewLoadSub. The same strings steer AfterSelect and the navigation functions.
        If TreeView1.SelectedNode Is Nothing = False AndAlso TreeView1.SelectedNode.Tag = "Day" Then
            TrackBar1.Visible = False
            Panel1.Visible = False
        End If
        Application.DoEvents()

        GridDrawSub(RichTextBox1)
    End Sub

    Private Sub frmNormalView_ResizeEnd(sender As Object, e As EventArgs) Handles Me.ResizeEnd
        If LoadSw = False Then
            Exit Sub
        End If
        If TreeView1.SelectedNode Is Nothing = False AndAlso TreeView1.SelectedNode.Tag = "Day" Then
            TrackBar1.Visible = True
            Panel1.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' GridDrawSub draws straight onto the rich text box's surface, so its lines are lost whenever
    ''' the box repaints. That is why they are redrawn on panel paint, on scroll and on resize.
    ''' </summary>
    Public Sub SplitContainer1_Panel2_Paint(sender As Object, e As PaintEventArgs) Handles SplitContainer1.Panel2.Paint
        If LoadSw = False Then
            Exit Sub
        End If

        GridDrawSub(RichTextBox1)
    End Sub

    Private Sub RichTextBox1_VScroll(sender As Object, e As EventArgs) Handles RichTextBox1.VScroll
        If LoadSw = False Then
            Exit Sub
        End If

        GridDrawSub(RichTextBox1)
    End Sub
    ''' <summary>
    ''' The gradient background is drawn again on every paint of the status strip.
    ''' </summary>
    Public Sub StatusStrip1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles StatusStrip1.Paint
        Dim r As New Gradation
        r.ControlGradation(StatusStrip1, e.Graphics, BaseMiddleColor, BaseLightColor, SystemColors.Control, 3)
    End Sub

    ''' <summary>
    ''' The order matters. The arrays are sized first, then the template tile is scaled by the saved
    ''' zoom. The copies are made from it next, so they inherit that size. Handlers are attached and
    ''' the tree is built before LoadSw opens the other handlers.
    ''' </summary>
    Private Sub frmNormalView_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ReDim GroupBox1(PicMaxKensu - 1)
        ReDim PictureBox1(PicMaxKensu - 1)
        ReDim PictureBox2(PicMaxKensu - 1)
        ReDim PictureBox3(PicMaxKensu - 1)
        ReDim LblComment(PicMaxKensu - 1)
        Ritu = CSng(TrackBar1.Value / 5 + 1)
        GroupBox1_0000.Width = CInt(GrpIniWidth * Ritu)
        GroupBox1_0000.Height = CInt(GrpIniHeight * Ritu)
        ControlArrayDefineSub()
        HandlerCreateSub(0)
        TreeViewLoadSub()
        ' Selecting the root raises AfterSelect, which clears the display and enables Down only
        ' when the tree has children.
        TreeView1.SelectedNode = TreeView1.Nodes.Item(0)
        LoadSw = True
    End Sub

    Private Sub frmNormalView_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Restoring from minimized first means the saved size and position are those of a normal
        ' or maximized window.
        If Me.WindowState = FormWindowState.Minimized Then Me.WindowState = FormWindowState.Normal
        SaveSetting("TALNOREL_Diary.NP", "NormalView", "WindowState", CInt(Me.WindowState))
        SaveSetting("TALNOREL_Diary.NP", "NormalView", "Width", Me.Width)
        SaveSetting("TALNOREL_Diary.NP", "NormalView", "Height", Me.Height)
        SaveSetting("TALNOREL_Diary.NP", "NormalView", "Top", Me.Top)
        SaveSetting("TALNOREL_Diary.NP", "NormalView", "Left", Me.Left)
        SaveSetting("TALNOREL_Diary.NP", "NormalView", "Distance", SplitContainer1.SplitterDistance)
        SaveSetting("TALNOREL_Diary.NP", "NormalView", "TrackBar", TrackBar1.Value)
        ' Closes the first open form named frmHelp, which tsHelp opens modelessly.
        For Each c As Form In Application.OpenForms
            If c.Name = "frmHelp" Then
                c.Close()
                Exit For
            End If
        Next
    End Sub
#End Region

#Region "<独自サブやファンクション>"
    ''' <summary>
    ''' Copies the saved window geometry, splitter position, view choices, slideshow timing, diary
    ''' font and zoom onto the form and the shared variables. Each GetSetting falls back to the
    ''' current value or the stated default when the setting is missing.
    ''' </summary>
    Public Sub RegistryGetSub1()
        Dim rkey As RegistryKey
        ' The "QuaroRo.NX" subtree is deleted on every load. Settings are read only from
        ' "TALNOREL_Diary.NP".
        rkey = Registry.CurrentUser.OpenSubKey("Software\VB And VBA Program Settings", True)
        If rkey IsNot Nothing Then
            rkey.DeleteSubKeyTree("QuaroRo.NX", False)
            rkey.Close()
        End If

        Me.WindowState = CInt(GetSetting("TALNOREL_Diary.NP", "NormalView", "WindowState", CStr(0)))
        Me.Width = GetSetting("TALNOREL_Diary.NP", "NormalView", "Width", CStr(Me.Width))
        Me.Height = GetSetting("TALNOREL_Diary.NP", "NormalView", "Height", CStr(Me.Height))
        Me.Top = GetSetting("TALNOREL_Diary.NP", "NormalView", "Top", CStr(Me.Top))
        Me.Left = GetSetting("TALNOREL_Diary.NP", "NormalView", "Left", CStr(Me.Left))
        SplitContainer1.SplitterDistance = GetSetting("TALNOREL_Diary.NP", "NormalView", "Distance", CStr(SplitContainer1.SplitterDistance))
        nTreeFlatSw = CInt(GetSetting("TALNOREL_Diary.NP", "NormalView", "nTreeFlatSw", CStr(0)))
        nOrderSw = CInt(GetSetting("TALNOREL_Diary.NP", "NormalView", "nOrderSw", CStr(0)))
        dispCycle = CInt(GetSetting("TALNOREL_Diary.NP", "NormalView", "dispCycle", CStr(3)))
        dispTime = CInt(GetSetting("TALNOREL_Diary.NP", "NormalView", "dispTime", CStr(0)))
        fontName1 = GetSetting("TALNOREL_Diary.NP", "NormalView", "fontName1", "Meiryo UI")
        fontSize1 = CInt(GetSetting("TALNOREL_Diary.NP", "NormalView", "fontSize1", CStr(10)))
        ' Setting the trackbar here raises ValueChanged, which does nothing because LoadSw is
        ' still False.
        TrackBar1.Value = CInt(GetSetting("TALNOREL_Diary.NP", "NormalView", "TrackBar", CStr(0)))
    End Sub

    ''' <summary>
    ''' Shared by the buttons of both tool strips: the cursor becomes a hand over any listed button
    ''' and returns to the default when it leaves.
    ''' </summary>
    Private Sub ToolStrip1_2_MouseEnter(sender As Object, e As EventArgs) Handles tsClose.MouseEnter, tsUp.MouseEnter, tsDown.MouseEnter,
            tsAutoUp.MouseEnter, tsAutoDown.MouseEnter, tsTool.MouseEnter, tsHelp.MouseEnter, tsAutoStop.MouseEnter,
            tsTreeFlat.MouseEnter, tsOrder.MouseEnter
        Cursor = Cursors.Hand
    End Sub

    Private Sub ToolStrip1_2_MouseLeave(sender As Object, e As EventArgs) Handles tsClose.MouseLeave, tsUp.MouseLeave, tsDown.MouseLeave,
        tsAutoUp.MouseLeave, tsAutoDown.MouseLeave, tsTool.MouseLeave, tsHelp.MouseLeave, tsAutoStop.MouseLeave,
        tsTreeFlat.MouseLeave, tsOrder.MouseLeave
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Dispatches on the clicked item's Name. The stepping items act on the selected node through
    ''' UpDownSub or AutoUpDownSub.
    ''' </summary>
    Private Sub ToolStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked
        Select Case e.ClickedItem.Name
            Case "tsClose"
                Me.Close()
            Case "tsUp"
                UpDownSub("Up")
            Case "tsDown"
                UpDownSub("Down")
            Case "tsAutoUp"
                AutoUpDownSub(TreeView1.SelectedNode, "Up")
            Case "tsAutoDown"
                AutoUpDownSub(TreeView1.SelectedNode, "Down")
            Case "tsAutoStop"
                AutoSlideStopSub(0)
            Case "tsTool"
                Dim tooldlg As New frmTool1
                tooldlg.ShowDialog()
                tooldlg.Dispose()
            Case "tsHelp"
                Dim dlg As Form = New TRZR_Help.NX.frmHelp With {.cmdLinkAddress = "Photo.htm#0080"}
                dlg.Show(Me)
        End Select
    End Sub

    ''' <summary>
    ''' All keys except Escape are suppressed. Left and Right step like the Up and Down buttons, but
    ''' only when that button is enabled and no photo load is running, as shown by DispReadyFlag.
    ''' </summary>
    Private Sub frmNormalView_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                Me.Close()
            Case Keys.Left
                If tsUp.Enabled AndAlso DispReadyFlag = False Then
                    UpDownSub("Up")
                End If
                e.SuppressKeyPress = True
            Case Keys.Right
                If tsDown.Enabled AndAlso DispReadyFlag = False Then
                    UpDownSub("Down")
                End If
                e.SuppressKeyPress = True
            Case Keys.Up
                ' AutoScrollPosition reads back negative offsets, so the current offset is negated
                ' before the step is added. A panel scrolled 60 pixels down reads Y = -60, and Up
                ' sets 60 - 30 = 30.
                Panel1.AutoScrollPosition = New Point(0, -Panel1.AutoScrollPosition.Y - 30)
                If RichTextBox1.Visible Then
                    SendMessage(RichTextBox1.Handle, &H4DD, Nothing, ScrollPos)
                    ' Between the two messages, ScrollPos.Y drops by ScrollWidth but stops at 0.
                    ' For example, 50 becomes 30 and 15 becomes 0.
                    ScrollPos.Y = CInt(IIf(ScrollPos.Y < ScrollWidth, 0, ScrollPos.Y - ScrollWidth))
                    SendMessage(RichTextBox1.Handle, &H4DE, Nothing, ScrollPos)
                End If
                e.SuppressKeyPress = True
            Case Keys.Down
                Panel1.AutoScrollPosition = New Point(0, -Panel1.AutoScrollPosition.Y + 30)
                If RichTextBox1.Visible Then
                    SendMessage(RichTextBox1.Handle, &H4DD, Nothing, ScrollPos)
                    ' a is the top of the position after the last character, and b adds the last
                    ' line's height, giving the content bottom measured from the box top. The box
                    ' scrolls only when b reaches the box height, by the overflow or by
                    ' ScrollWidth, whichever is smaller. With a height of 300, b = 310 moves 10
                    ' and b = 400 moves 20.
                    Dim a As Integer = RichTextBox1.GetPositionFromCharIndex(RichTextBox1.Text.Length).Y
                    Dim b As Integer = a + GetLastLineHeightFunction(RichTextBox1, fontName1, fontSize1)
                    If b >= RichTextBox1.Height Then
                        If b - RichTextBox1.Height < ScrollWidth Then
                            ScrollPos.Y += b - RichTextBox1.Height
                        Else
                            ScrollPos.Y += ScrollWidth
                        End If
                    End If
                    SendMessage(RichTextBox1.Handle, &H4DE, Nothing, ScrollPos)
                End If
                e.SuppressKeyPress = True
            Case Else
                e.SuppressKeyPress = True
        End Select
    End Sub

    ''' <summary>
    ''' Hides all tiles, clears the diary and sets the check marks that TreeViewLoadSub reads. It
    ''' then rebuilds the tree, saves the choice and reselects the root. The order menu below
    ''' follows the same steps.
    ''' </summary>
    Private Sub tsTreeFlat_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles tsTreeFlat.DropDownItemClicked
        For aa As Integer = 0 To GroupBox1.GetUpperBound(0)
            GroupBox1(aa).Visible = False
        Next
        RichTextBox1.Clear()
        Select Case e.ClickedItem.Name
            Case "tsTree"
                tsTree.Checked = True
                tsFlat.Checked = False
                TreeViewLoadSub()
                SaveSetting("TALNOREL_Diary.NP", "NormalView", "nTreeFlatSw", CStr(0))
            Case "tsFlat"
                tsTree.Checked = False
                tsFlat.Checked = True
                TreeViewLoadSub()
                SaveSetting("TALNOREL_Diary.NP", "NormalView", "nTreeFlatSw", CStr(1))
        End Select
        TreeView1.SelectedNode = TreeView1.Nodes.Item(0)
    End Sub

    Private Sub tsOrder_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles tsOrder.DropDownItemClicked
        For aa As Integer = 0 To GroupBox1.GetUpperBound(0)
            GroupBox1(aa).Visible = False
        Next
        RichTextBox1.Clear()
        Select Case e.ClickedItem.Name
            Case "tsAcsendingOrder"
                tsAcsendingOrder.Checked = True
                tsDecsendingOrder.Checked = False
                TreeViewLoadSub()
                SaveSetting("TALNOREL_Diary.NP", "NormalView", "nOrderSw", CStr(0))
            Case "tsDecsendingOrder"
                tsAcsendingOrder.Checked = False
                tsDecsendingOrder.Checked = True
                TreeViewLoadSub()
                SaveSetting("TALNOREL_Diary.NP", "NormalView", "nOrderSw", CStr(1))
        End Select
        TreeView1.SelectedNode = TreeView1.Nodes.Item(0)
    End Sub

    ''' <summary>
    ''' During a slideshow, AutoSlideStopSub halts the timers and resets autoSlideSw to 0, so the
    ''' direction is saved first and put back afterwards. The Select at the end then restarts the
    ''' slideshow from the clicked node in the same direction.
    ''' </summary>
    Private Sub TreeView1_NodeMouseClick(sender As Object, e As TreeNodeMouseClickEventArgs) Handles TreeView1.NodeMouseClick
        Try
            If autoSlideSw > 0 Then
                Dim a As Integer = autoSlideSw
                AutoSlideStopSub(0)
                autoSlideSw = a
            End If
            ' Clicking a different year collapses the previous year and each of its months.
            ' Clicking a different month collapses only the previous month.
            If e.Node.Tag = "Year" Then
                If OldYearNd IsNot Nothing Then
                    If e.Node Is OldYearNd = False Then
                        OldYearNd.Collapse()
                        For Each yomN As TreeNode In OldYearNd.Nodes
                            yomN.Collapse()
                        Next
                    End If
                End If
            ElseIf e.Node.Tag = "Month" Then
                If OldMonthNd IsNot Nothing Then
                    If e.Node Is OldMonthNd = False Then
                        OldMonthNd.Collapse()
                    End If
                End If
            End If
            Select Case autoSlideSw
                Case 1
                    AutoUpDownSub(e.Node, "Up")
                Case 2
                    AutoUpDownSub(e.Node, "Down")
            End Select
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Root, Year and Month nodes clear the photo panel, the diary and the status labels; only Day
    ''' nodes load content. Navigation buttons are recomputed only when no slideshow is running, so
    ''' the disabled state set by AutoUpDownSub holds for the whole slideshow.
    ''' </summary>
    Private Sub TreeView1_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles TreeView1.AfterSelect
        Select Case e.Node.Tag
            Case "Root"
                OldYearNd = Nothing
                OldMonthNd = Nothing
                Panel1.Visible = False
                TrackBar1.Visible = False
                RichTextBox1.Visible = False
                ssLabel1.Text = ""
                ssLabel2.Text = ""
                tsUp.Enabled = False
                ' Down is enabled only if the root has a child, since GetNextNode from the root
                ' descends to the first day.
                tsDown.Enabled = CBool(IIf(e.Node.FirstNode Is Nothing, False, True))
                tsAutoUp.Enabled = False
                tsAutoDown.Enabled = tsDown.Enabled
                curDate = Nothing
            Case "Year"
                OldYearNd = TreeView1.SelectedNode
                OldMonthNd = Nothing
                Panel1.Visible = False
                TrackBar1.Visible = False
                RichTextBox1.Visible = False
                ssLabel1.Text = ""
                ssLabel2.Text = ""
                e.Node.Expand()
                If autoSlideSw = 0 Then
                    UpDownButtonSetSub(e.Node)
                End If
                curDate = Nothing
            Case "Month"
                OldYearNd = TreeView1.SelectedNode.Parent
                OldMonthNd = TreeView1.SelectedNode
                Panel1.Visible = False
                TrackBar1.Visible = False
                RichTextBox1.Visible = False
                ssLabel1.Text = ""
                ssLabel2.Text = ""
                e.Node.Expand()
                If autoSlideSw = 0 Then
                    UpDownButtonSetSub(e.Node)
                End If
                curDate = Nothing
            Case "Day"
                OldYearNd = TreeView1.SelectedNode.Parent.Parent
                OldMonthNd = TreeView1.SelectedNode.Parent
                TrackBar1.Visible = True
                RichTextBox1.Visible = True
                Panel1.Visible = True
                ' A Day node's Name is "D" plus the eight-digit folder name, so its last eight
                ' characters give the year, month and day parsed here.
                Dim yyyymmdd As String = Strings.Right(e.Node.Name, 8)
                curDate = CDate(Strings.Left(yyyymmdd, 4) + "/" + Mid(yyyymmdd, 5, 2) + "/" + Mid(yyyymmdd, 7, 2))
                photoDispSub(yyyymmdd)
                DiaryEditSub()
                If autoSlideSw = 0 Then
                    UpDownButtonSetSub(e.Node)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Up and Down, and their automatic versions, are enabled exactly when GetPrevNode or
    ''' GetNextNode finds a neighbour of nd.
    ''' </summary>
    Private Sub UpDownButtonSetSub(ByRef nd As TreeNode)
        GetPrevNode(nd)
        tsUp.Enabled = CBool(IIf(GetPrevNode(nd) Is Nothing, False, True))
        tsDown.Enabled = CBool(If(GetNextNode(nd) Is Nothing, 0, 1))
        tsAutoUp.Enabled = tsUp.Enabled
        tsAutoDown.Enabled = tsDown.Enabled
    End Sub

    Private Sub TreeView1_AfterCollapse(sender As Object, e As TreeViewEventArgs) Handles TreeView1.AfterCollapse
        e.Node.ImageKey = "fo_Close"
        e.Node.SelectedImageKey = "fo_Close"
    End Sub

    Private Sub TreeView1_AfterExpand(sender As Object, e As TreeViewEventArgs) Handles TreeView1.AfterExpand
        e.Node.ImageKey = "fo_Open"
        e.Node.SelectedImageKey = "fo_Open"
    End Sub

    ''' <summary>
    ''' Picks the neighbour in the chosen direction and collapses the previous year or month when
    ''' the neighbour lies under a different one. It then selects the neighbour so AfterSelect loads
    ''' it.
    ''' </summary>
    Private Sub UpDownSub(ByVal updown As String)
        ssLabel4.Text = ""
        Dim ksNode As TreeNode = Nothing
        Select Case updown
            Case "Up"
                ksNode = GetPrevNode(TreeView1.SelectedNode)
            Case "Down"
                ksNode = GetNextNode(TreeView1.SelectedNode)
        End Select
        If OldYearNd IsNot Nothing Then
            If ksNode.Parent.Parent Is OldYearNd = False Then
                OldYearNd.Collapse()
            End If
        End If
        If OldMonthNd IsNot Nothing Then
            If ksNode.Parent Is OldMonthNd = False Then
                OldMonthNd.Collapse()
            End If
        End If
        ' DoEvents processes the messages from the collapse before the new selection is made.
        Application.DoEvents()
        TreeView1.SelectedNode = ksNode
    End Sub

    ''' <summary>
    ''' Starts a slideshow. autoSlideSw becomes 1 for Up or 2 for Down, and every control that could
    ''' change the tree or the layout is disabled. Timer1 steps the selection and Timer2 blinks the
    ''' active button.
    ''' </summary>
    Private Sub AutoUpDownSub(ByRef nd As TreeNode, ByVal UpDown As String)
        ssLabel4.Text = ""
        autoSlideSw = CInt(IIf(UpDown = "Up", 1, 2))
        tsUp.Enabled = False
        tsDown.Enabled = False
        tsAutoUp.Enabled = False
        tsAutoDown.Enabled = False
        tsAutoStop.Enabled = True
        tsTreeFlat.Enabled = False
        tsOrder.Enabled = False
        tsTool.Enabled = False
        TrackBar1.Enabled = False
        ' When the slideshow starts from a Year or Month node, the first step waits only 500 ms.
        ' From a Day node, the normal display time applies.
        If nd.Tag <> "Day" Then
            Timer1.Interval = 500
        Else
            ' With dispTime 0, each node stays dispCycle seconds. Otherwise it stays dispCycle
            ' seconds per photo, with a minimum of one photo. dispCycle 3 with 4 photos gives
            ' 12000 ms, and with no photos gives 3000 ms.
            Timer1.Interval = CInt(IIf(dispTime = 0, dispCycle * 1000, dispCycle * 1000 * Math.Max(1, picKensu)))
        End If
        Timer1.Start()
        Timer2.Interval = 500
        Timer2.Start()
        BlinkSw = 0
        ssLabel3.Text = IIf(UpDown = "Up", "上方向", "下方向") & "に自動スライド中です"
    End Sub

    ''' <summary>
    ''' Stops both timers and rebuilds the button states from the selected node. StopFlag 1 also
    ''' tells the user the slideshow has ended. StopFlag 0 stops silently and is what the stop
    ''' button and a node click pass.
    ''' </summary>
    Private Sub AutoSlideStopSub(StopFlag As Integer)
        Timer1.Stop()
        Timer2.Stop()
        tsUp.Enabled = CBool(IIf(GetPrevNode(TreeView1.SelectedNode) Is Nothing, False, True))
        tsDown.Enabled = CBool(IIf(GetNextNode(TreeView1.SelectedNode) Is Nothing, False, True))
        tsAutoUp.Enabled = tsUp.Enabled
        tsAutoUp.BackColor = Color.Transparent
        tsAutoDown.Enabled = tsDown.Enabled
        tsAutoDown.BackColor = Color.Transparent
        tsAutoStop.Enabled = False
        tsTreeFlat.Enabled = True
        tsOrder.Enabled = True
        tsTool.Enabled = True
        TrackBar1.Enabled = True
        autoSlideSw = 0
        BlinkSw = 0
        ssLabel3.Text = ""
        If StopFlag = 1 Then
            MsgBox("スライドショーが停止しました", MsgBoxStyle.Information, "徒然Diary.NX")
        End If
    End Sub
#End Region

#Region "<タイマー>"
    ''' <summary>
    ''' Both timers stop during the step so no tick can arrive while the next day's photos load.
    ''' They restart afterwards with an interval recomputed from the new picKensu, which the
    ''' selection change has just updated through AfterSelect.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Timer1.Stop()
        Timer2.Stop()
        Dim ksNode As TreeNode = Nothing
        Select Case autoSlideSw
            Case 1
                ksNode = GetPrevNode(TreeView1.SelectedNode)
            Case 2
                ksNode = GetNextNode(TreeView1.SelectedNode)
        End Select
        ' Reaching an end stops the slideshow with a message. The check after the step does the
        ' same as soon as the newly shown node has no further neighbour, so the last node is shown
        ' once and the slideshow ends there.
        If ksNode Is Nothing Then
            AutoSlideStopSub(1)
            Exit Sub
        End If
        If OldYearNd IsNot Nothing Then
            If ksNode.Parent.Parent Is OldYearNd = False Then
                OldYearNd.Collapse()
            End If
        End If
        If OldMonthNd IsNot Nothing Then
            If ksNode.Parent Is OldMonthNd = False Then
                OldMonthNd.Collapse()
            End If
        End If
        TreeView1.SelectedNode = ksNode
        Timer1.Interval = CInt(IIf(dispTime = 0, dispCycle * 1000, dispCycle * 1000 * Math.Max(1, picKensu)))
        Timer1.Start()
        Timer2.Start()
        Select Case autoSlideSw
            Case 1
                If GetPrevNode(TreeView1.SelectedNode) Is Nothing Then
                    AutoSlideStopSub(1)
                End If
            Case 2
                If GetNextNode(TreeView1.SelectedNode) Is Nothing Then
                    AutoSlideStopSub(1)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Every 500 ms this flips BlinkSw and paints the button for the running direction either in
    ''' BaseLightColor or transparent.
    ''' </summary>
    Private Sub timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick
        BlinkSw = CInt(IIf(BlinkSw = 0, 1, 0))
        Select Case autoSlideSw
            Case 1
                tsAutoUp.BackColor = CType(IIf(BlinkSw = 0, Color.Transparent, BaseLightColor), Color)
            Case 2
                tsAutoDown.BackColor = CType(IIf(BlinkSw = 0, Color.Transparent, BaseLightColor), Color)
        End Select
    End Sub
#End Region

#Region "<コントロール>"
    ''' <summary>
    ''' Rescales every tile from the unscaled size and re-flows the tiles without resizing them. It
    ''' then reloads the current day so each photo is fitted again to its new tile, and returns
    ''' focus to the tree.
    ''' </summary>
    Private Sub TrackBar1_ValueChanged(sender As Object, e As EventArgs) Handles TrackBar1.ValueChanged
        If LoadSw Then
            Ritu = CSng(TrackBar1.Value / 5 + 1)
            For aa As Integer = 0 To GroupBox1.GetUpperBound(0)
                GroupBox1(aa).Width = CInt(GrpIniWidth * Ritu)
                GroupBox1(aa).Height = CInt(GrpIniHeight * Ritu)
            Next
            GroupBox1LocSizeSetSub("NoSize", picKensu)
            photoDispSub(curDate.ToString("yyyyMMdd"))
            TreeView1.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Re-flows the tiles to the new splitter position only while a day is displayed, then repaints
    ''' the panel so the ruled lines follow.
    ''' </summary>
    Private Sub SplitContainer1_SplitterMoved(sender As Object, e As SplitterEventArgs) Handles SplitContainer1.SplitterMoved
        If LoadSw AndAlso curDate <> Nothing Then
            GroupBox1LocSizeSetSub("NoSize", picKensu)
            SplitContainer1.Panel2.Invalidate()
        End If
    End Sub

    Private Sub PictureBox1_MouseEnter(sender As Object, e As EventArgs)
        MdPictureBox1.PictureBox1MouseEnterSub(CType(sender, PictureBox), ssLabel3)
    End Sub

    Private Sub PictureBox1_MouseLeave(sender As Object, e As EventArgs)
        MdPictureBox1.PictureBox1MouseLeaveSub(CType(sender, PictureBox), ssLabel3)
    End Sub

    ''' <summary>
    ''' The tile index is read from the first four characters of the sender's Name, which
    ''' photoDispSub sets to the zero-padded index, such as "0003".
    ''' </summary>
    Private Sub PictureBox1_MouseUp_Left(sender As Object, e As MouseEventArgs)
        If (e.Button And MouseButtons.Left) = MouseButtons.Left Then
            Dim idx As Integer = CInt(Int(Strings.Left(CType(sender, PictureBox).Name, 4)))
            Dim phe As New PhotoEnlarge
            phe.PhotoEnlarge(picFileNameArray, PictureBox1, picImageArray, idx, curDate)
        End If
    End Sub
#End Region

#Region "<フォームコントロール処理>"
    ''' <summary>
    ''' Builds the tile arrays. Slot 0 reuses the designer controls, and every other slot gets new
    ''' controls that copy slot 0's look. All slots are laid out once at full count with sizes
    ''' copied, and stay hidden until photoDispSub fills them.
    ''' </summary>
    Private Sub ControlArrayDefineSub()
        PictureBox1_0000.Image = Nothing
        LblComment_0000.Text = ""
        GroupBox1(0) = GroupBox1_0000
        PictureBox1(0) = PictureBox1_0000
        PictureBox2(0) = PictureBox2_0000
        PictureBox3(0) = PictureBox3_0000
        LblComment(0) = LblComment_0000

        For index As Integer = 1 To GroupBox1.GetUpperBound(0)
            GroupBox1(index) = New GroupBox
        Next

        ' Runs before the loop below so every slot gets a position and size. Each box is placed
        ' from the one before it, which the same pass has already sized.
        GroupBox1LocSizeSetSub("Size", GroupBox1.GetUpperBound(0) + 1)

        For index As Integer = 1 To GroupBox1.GetUpperBound(0)
            GroupBox1(index).Text = ""
            GroupBox1(index).ForeColor = GroupBox1(0).ForeColor
            GroupBox1(index).Font = GroupBox1(0).Font
            GroupBox1(index).Visible = False

            PictureBox1(index) = New PictureBox
            PictureBox1(index).SizeMode = PictureBox1(0).SizeMode
            PictureBox1(index).BorderStyle = PictureBox1(0).BorderStyle
            ' This "PictureBox1_nnnn" name is replaced by the bare zero-padded index when a photo
            ' is shown in the slot.
            PictureBox1(index).Name = "PictureBox1_" & index.ToString("0000")
            PictureBox1(index).Cursor = PictureBox1(0).Cursor

            PictureBox2(index) = New PictureBox
            PictureBox2(index).BackgroundImage = PictureBox2(0).BackgroundImage

            PictureBox3(index) = New PictureBox
            PictureBox3(index).BackgroundImage = PictureBox3(0).BackgroundImage

            LblComment(index) = New Label
            LblComment(index).Size = LblComment(0).Size
            LblComment(index).Font = LblComment(0).Font
            LblComment(index).AutoEllipsis = LblComment(0).AutoEllipsis
            LblComment(index).TextAlign = LblComment(0).TextAlign
            LblComment(index).Dock = LblComment(0).Dock
            LblComment(index).BackColor = LblComment(0).BackColor
            LblComment(index).ForeColor = LblComment(0).ForeColor

            ' Parents are set last. Tiles go into Panel1, and each picture, the two strips and the
            ' caption go into their own tile.
            GroupBox1(index).Parent = Panel1
            PictureBox1(index).Parent = GroupBox1(index)
            PictureBox2(index).Parent = GroupBox1(index)
            PictureBox3(index).Parent = GroupBox1(index)
            LblComment(index).Parent = GroupBox1(index)
        Next
    End Sub

    ''' <summary>
    ''' Flows tiles 1 to Kensu-1 left to right with a 4-pixel gap, starting a new row under the
    ''' previous tile when the next one would pass SplitterDistance. For example, a width of 200
    ''' from left 0 gives prevLf 204, and 204 + 200 = 404 exceeds a distance of 350, so that tile
    ''' wraps. "Size" also copies tile 0's size; any other flag keeps the current sizes.
    ''' </summary>
    Private Sub GroupBox1LocSizeSetSub(SizeFlag As String, Kensu As Integer)
        Dim prevLf As Integer
        For a As Integer = 1 To Kensu - 1
            prevLf = GroupBox1(a - 1).Right + 4
            If prevLf + GroupBox1(a - 1).Width > SplitContainer1.SplitterDistance Then
                GroupBox1(a).Left = GroupBox1(0).Left
                GroupBox1(a).Top = GroupBox1(a - 1).Bottom + 4
            Else
                GroupBox1(a).Left = prevLf
                GroupBox1(a).Top = GroupBox1(a - 1).Top
            End If
            If SizeFlag = "Size" Then
                GroupBox1(a).Size = GroupBox1(0).Size
            End If
        Next
    End Sub

    ''' <summary>
    ''' Each call adds the handlers again, so calling it twice over the same range would run every
    ''' handler twice per event.
    ''' </summary>
    Private Sub HandlerCreateSub(Sidx As Integer)
        For i As Integer = Sidx To GroupBox1.GetUpperBound(0)
            AddHandler PictureBox1(i).MouseEnter, AddressOf PictureBox1_MouseEnter
            AddHandler PictureBox1(i).MouseLeave, AddressOf PictureBox1_MouseLeave
            AddHandler PictureBox1(i).MouseUp, AddressOf PictureBox1_MouseUp_Left
        Next
    End Sub
#End Region

#Region "<TreeView構築サブ>"
    ''' <summary>
    ''' Rebuilds the tree from the subfolders of ImageFolder whose names are eight characters long
    ''' and numeric. Names are compared as strings, which for digit strings of equal length matches
    ''' numeric order.
    ''' </summary>
    Private Sub TreeViewLoadSub()
        ' Room for 10001 names before the array has to grow.
        Dim strary(10000) As String
        TreeView1.ShowRootLines = False
        TreeView1.Nodes.Clear()
        TreeView1.ImageList = ImageList1
        Dim i As Integer = 0

        If Directory.Exists(ImageFolder) Then
            For Each dir As String In Directory.GetDirectories(ImageFolder)
                If IsNumeric(Path.GetFileName(dir)) And Len(Path.GetFileName(dir)) = 8 Then
                    If i > 10000 Then
                        ReDim Preserve strary(i)
                    End If
                    strary(i) = Path.GetFileName(dir)
                    i += 1
                End If
            Next
        End If

        ' Exchange sort: each later entry is swapped forward when it belongs before the current
        ' one, ascending or descending according to the checked menu item.
        If tsAcsendingOrder.Checked Then
            For a As Integer = 0 To i - 2
                For b As Integer = a + 1 To i - 1
                    If strary(a) > strary(b) Then
                        Dim hh As String = strary(a)
                        strary(a) = strary(b)
                        strary(b) = hh
                    End If
                Next
            Next
        Else
            For a As Integer = 0 To i - 2
                For b As Integer = a + 1 To i - 1
                    If strary(a) < strary(b) Then
                        Dim hh As String = strary(a)
                        strary(a) = strary(b)
                        strary(b) = hh
                    End If
                Next
            Next
        End If

        Dim topNode As TreeNode
        ' The root node is always added, even when no folder matches, so Nodes.Item(0) exists for
        ' the callers that select it.
        topNode = TreeView1.Nodes.Add("Root", "記念写真", "fo_Close", "fo_Close")
        topNode.Tag = "Root"
        If i > 0 Then
            ' The flat view puts every Day under the root, labelled yyyy/MM/dd. The tree view
            ' creates a Year node "Y"+yyyy and a Month node "M"+yyyyMM the first time each is
            ' seen, found by searching the whole tree, then adds the Day labelled MM/dd. Because
            ' the input is sorted, years, months and days come out in order.
            If tsFlat.Checked Then
                For a As Integer = 0 To i - 1
                    Dim yyyymmdd As String = Strings.Left(strary(a), 4) & "/" & Mid(strary(a), 5, 2) & "/" & Mid(strary(a), 7, 2)
                    Dim dNd As TreeNode = topNode.Nodes.Add("D" & strary(a), yyyymmdd, "PhotoFile", "PhotoFile")
                    dNd.Tag = "Day"
                Next
            Else
                For a As Integer = 0 To i - 1
                    Dim yy As String = Strings.Left(strary(a), 4)
                    If TreeView1.Nodes.Find("Y" + yy, True).GetUpperBound(0) = -1 Then
                        Dim ynd As TreeNode = topNode.Nodes.Add("Y" & yy, yy & "年", "fo_Close", "fo_Close")
                        ynd.Tag = "Year"
                    End If
                    Dim mm As String = Strings.Left(strary(a), 6)
                    If TreeView1.Nodes.Find("M" + mm, True).GetUpperBound(0) = -1 Then
                        Dim mnd As TreeNode = TreeView1.Nodes.Find("Y" + Strings.Left(mm, 4), True)(0).
                            Nodes.Add("M" & mm, Strings.Right(mm, 2) & "月", "fo_Close", "fo_Close")
                        mnd.Tag = "Month"
                    End If
                    Dim yyyymmdd As String = CDate(Mid(strary(a), 1, 4) & "/" & Mid(strary(a), 5, 2) & "/" & Mid(strary(a), 7, 2)).ToString("MM/dd")
                    Dim fNd() As TreeNode = TreeView1.Nodes.Find("M" + Strings.Left(strary(a), 6), True)
                    If fNd.GetUpperBound(0) > -1 Then
                        Dim dNd As TreeNode = fNd(0).Nodes.Add("D" & strary(a), yyyymmdd, "PhotoFile", "PhotoFile")
                        dNd.Tag = "Day"
                    End If
                Next
            End If
            topNode.Expand()
        End If
    End Sub

    ''' <summary>
    ''' In the tree view, this returns the day before nd: the previous sibling, else the last day of
    ''' the previous month, else the last day of the last month of the previous year. Year and Month
    ''' nodes step back to the last day before them, and the root has none. The flat view just takes
    ''' the previous sibling.
    ''' </summary>
    Private Function GetPrevNode(ByRef nd As TreeNode) As TreeNode
        Dim rn As TreeNode = Nothing
        If tsTree.Checked Then
            Select Case nd.Tag
                Case "Root"
                    rn = Nothing
                Case "Year"
                    If nd.PrevNode Is Nothing = False Then
                        rn = nd.PrevNode.LastNode.LastNode
                    Else
                        rn = Nothing
                    End If
                Case "Month"
                    If nd.PrevNode Is Nothing = False Then
                        rn = nd.PrevNode.LastNode
                    ElseIf nd.Parent.PrevNode Is Nothing = False Then
                        rn = nd.Parent.PrevNode.LastNode.LastNode
                    Else
                        rn = Nothing
                    End If
                Case "Day"
                    If nd.Index > 0 Then
                        rn = nd.PrevNode
                    ElseIf nd.Parent.PrevNode Is Nothing = False Then
                        rn = nd.Parent.PrevNode.LastNode
                    ElseIf nd.Parent.Parent.PrevNode Is Nothing = False Then
                        rn = nd.Parent.Parent.PrevNode.LastNode.LastNode
                    Else
                        rn = Nothing
                    End If
            End Select
        Else
            If nd.PrevNode Is Nothing = False Then
                rn = nd.PrevNode
            Else
                rn = Nothing
            End If
        End If
        Return rn
    End Function

    ''' <summary>
    ''' Mirrors GetPrevNode. Root, Year and Month nodes descend to their first day. A Day moves to
    ''' the next sibling, then to the first day of the next month, then to the first day of the next
    ''' year. The flat view takes the next sibling, or for the root its first child.
    ''' </summary>
    Private Function GetNextNode(ByRef nd As TreeNode) As TreeNode
        Dim rn As TreeNode = Nothing
        If tsTree.Checked Then
            Select Case nd.Tag
                Case "Root"
                    If nd.FirstNode Is Nothing = False Then
                        rn = nd.FirstNode.FirstNode.FirstNode
                    Else
                        rn = Nothing
                    End If
                Case "Year"
                    rn = nd.FirstNode.FirstNode
                Case "Month"
                    rn = nd.FirstNode
                Case "Day"
                    If nd.NextNode Is Nothing = False Then
                        rn = nd.NextNode
                    ElseIf nd.Parent.NextNode Is Nothing = False Then
                        rn = nd.Parent.NextNode.FirstNode
                    ElseIf nd.Parent.Parent.NextNode Is Nothing = False Then
                        rn = nd.Parent.Parent.NextNode.FirstNode.FirstNode
                    Else
                        rn = Nothing
                    End If
            End Select
        Else
            If nd.NextNode Is Nothing = False Then
                rn = nd.NextNode
            ElseIf nd.FirstNode Is Nothing = False Then
                rn = nd.FirstNode
            Else
                rn = Nothing
            End If
        End If
        Return rn
    End Function
#End Region

#Region "<日付別写真表示>"
    ''' <summary>
    ''' Releases the previous day's images, detaching each one from its PictureBox before Dispose,
    ''' and reallocates the per-photo arrays. It then loads and lays out up to picKensu tiles from
    ''' ImageFolder\yyyymmdd\. DispReadyFlag is True for the whole load so the arrow keys cannot
    ''' start another one.
    ''' </summary>
    Private Sub photoDispSub(ByVal yyyymmdd As String)
        If picImageArray IsNot Nothing Then
            For idx As Integer = 0 To picImageArray.GetUpperBound(0)
                If picImageArray(idx) IsNot Nothing Then
                    PictureBox1(idx).Image = Nothing
                    picImageArray(idx).Dispose()
                End If
            Next
        End If
        ReDim picPath(PicMaxKensu - 1)
        ReDim picFileNameArray(PicMaxKensu - 1)
        ReDim picImageArray(PicMaxKensu - 1)
        DispReadyFlag = True

        Cursor = Cursors.WaitCursor
        Panel1.SuspendLayout()

        ' Label1 is centred on the form, and DoEvents lets it appear before the load runs.
        Label1.Left = CInt((Width - Label1.Width) / 2)
        Label1.Top = CInt((Height - Label1.Height) / 2)
        Label1.BringToFront()
        Label1.Visible = True

        Application.DoEvents()

        For index As Integer = 0 To PictureBox1.GetUpperBound(0)
            ToolTip1.SetToolTip(PictureBox1(index), "")
        Next
        tempImage = Nothing

        Dim curDay As Date = CDate(Strings.Left(yyyymmdd, 4) + "/" + Mid(yyyymmdd, 5, 2) + "/" + Mid(yyyymmdd, 7, 2))
        ssLabel1.Text = curDay.ToString("yyyy/MM/dd") + "（" + curDay.ToString("ddd") + "）"
        ' The "ddd" day name is compared with the Sunday and Saturday abbreviations to choose the
        ' status label colour.
        Select Case curDay.ToString("ddd")
            Case "日"
                ssLabel1.ForeColor = CType(IIf(DarkMode, Color.Pink, Color.Red), Color)
            Case "土"
                ssLabel1.ForeColor = CType(IIf(DarkMode, Color.Aqua, Color.Blue), Color)
            Case Else
                ssLabel1.ForeColor = CType(IIf(DarkMode, Color.White, Color.Black), Color)
        End Select

        Dim basePath As String = ImageFolder & yyyymmdd & "\"

        Dim pic As New PictureReadAndDisp2
        ' The loop below runs over picKensu and picPath as they stand after this call.
        pic.PicPathAndNameGetSub(basePath, yyyymmdd, picKensu, picPath)

        For index As Integer = 0 To picKensu - 1
            Dim picName As String = Path.GetFileName(picPath(index))
            Try
                ' A file that fails to load gets the loadFail resource image, so every slot up to
                ' picKensu has an image.
                picImageArray(index) = LoadImage(picPath(index))
            Catch ex As Exception
                picImageArray(index) = My.Resources.loadFail
            End Try

            Dim picComment As String = ""
            Dim cm As New PictureReadAndDisp2
            ' PicCommentGetSub is given the photo's file name and the path of the yyyymmdd.txt
            ' file in the same folder. Tabs in the caption become line breaks in the tooltip.
            cm.PicCommentGetSub(picName, picComment, basePath & yyyymmdd & ".txt")
            GroupBox1(index).Text = picName
            picFileNameArray(index) = picName
            LblComment(index).Text = picComment
            ToolTip1.SetToolTip(PictureBox1(index), Replace(picComment, vbTab, vbNewLine))
            PictureBox1(index).Image = picImageArray(index)

            Dim cf As New PhotoSizeFit
            ' PhotoSizeFit receives the tile width less ScrollWidth and the tile height less 44.
            ' The picture is then centred horizontally ScrollWidth below the tile top. PictureBox2
            ' and PictureBox3 become 5-pixel strips along its right and bottom edges, offset by 2.
            cf.PhotoSizeFit(PictureBox1(index).Image, PictureBox1(index), GroupBox1(index).Width - ScrollWidth, GroupBox1(index).Height - 44)
            ' Each picture keeps a wait cursor until the whole day has loaded, and the loop
            ' further down switches them to hand cursors.
            PictureBox1(index).Cursor = Cursors.WaitCursor
            PictureBox1(index).Location = New Point(CInt((GroupBox1(index).Width - PictureBox1(index).Width) / 2), ScrollWidth)
            GroupBox1(index).Visible = True
            PictureBox1(index).Visible = True
            PictureBox2(index).Visible = True
            PictureBox2(index).Location = New Point(PictureBox1(index).Right, PictureBox1(index).Top + 2)
            PictureBox2(index).Size = New Size(5, PictureBox1(index).Height)
            PictureBox3(index).Visible = True
            PictureBox3(index).Location = New Point(PictureBox1(index).Left + 2, PictureBox1(index).Bottom)
            PictureBox3(index).Size = New Size(PictureBox1(index).Width - 2, 5)
            PictureBox1(index).Tag = picComment
            PictureBox1(index).Name = index.ToString("0000")
        Next

        ' Tiles left over from a day with more photos are hidden.
        For index As Integer = picKensu To GroupBox1.GetUpperBound(0)
            GroupBox1(index).Visible = False
        Next
        Cursor = Cursors.Default
        For a As Integer = 0 To picKensu - 1
            PictureBox1(a).Cursor = Cursors.Hand
        Next
        Panel1.Visible = True
        TrackBar1.Visible = True
        Panel1.AutoScrollPosition = New Point(0, 0)
        Panel1.ResumeLayout()
        ssLabel2.Text = CStr(picKensu) & "件"
        DispReadyFlag = False
        Label1.Visible = False

    End Sub
#End Region

#Region "<日記表示>"
    ''' <summary>
    ''' Rebuilds the read-only diary view for curDate, recreating the page buffers each time. If a
    ''' .rtf or .dat file exists, the diary is loaded and split into topics and pages. RichTextBox1
    ''' then gets the topics first, followed by the pages in pageOrder.
    ''' </summary>
    Public Sub DiaryEditSub()
        Using rBox As New RichTextBox
            ' pageOrder holds one-based buffer numbers, 1 to 8 by default. An entry n selects
            ' RtfBuffer(n - 1) and its heading curTabName(n - 2).
            pageOrder = GetSetting("TALNOREL_Diary.NP", "StartUp", "pageOrder", "1,2,3,4,5,6,7,8").Split(","c)
            For idx As Integer = 0 To UBound(RtfBuffer)
                If RtfBuffer(idx) IsNot Nothing Then
                    RtfBuffer(idx).Dispose()
                End If
                RtfBuffer(idx) = New RichTextBox
            Next

            RichTextBox1.Clear()
            RichTextBox1.ReadOnly = True
            RichTextBox1.TabStop = False
            If DiaryDataCheck(curDate.ToString("yyyy/MM/dd")) Then
                Dim rw As New DiaryReadWrite
                rw.diaryLoad(rBox, rtfFile, datFile)
                rw.DiarySplit(rBox, RtfTopics, RtfBuffer, fontName1, fontSize1, curTabName, TabSu)
                RichTextBox1.Visible = False
                If RtfTopics.Text <> "" Then
                    RichTextBox1.SelectionStart = 0
                    RichTextBox1.SelectedRtf = RtfTopics.Rtf
                End If
                For index As Integer = 0 To RtfBuffer.GetUpperBound(0)
                    Dim flag As Boolean
                    ' Trailing line feeds are removed one at a time until the page ends in other
                    ' text.
                    Do
                        flag = False
                        If RtfBuffer(CInt(pageOrder(index)) - 1).Text.Length > 0 Then
                            RtfBuffer(CInt(pageOrder(index)) - 1).SelectionStart = RtfBuffer(CInt(pageOrder(index)) - 1).Text.Length - 1
                            RtfBuffer(CInt(pageOrder(index)) - 1).SelectionLength = 1
                            If RtfBuffer(CInt(pageOrder(index)) - 1).SelectedText = vbLf Then
                                RtfBuffer(CInt(pageOrder(index)) - 1).SelectedText = ""
                                flag = True
                            End If
                        End If
                    Loop While flag
                    ' Empty pages are skipped. Every page after the first position gets a blank
                    ' line and a heading in 【】 before it. Each append first moves the caret to the
                    ' end with SelectAll and SelectionStart, so new text never replaces existing
                    ' text.
                    If RtfBuffer(CInt(pageOrder(index)) - 1).Text <> "" Then
                        If index > 0 Then
                            RichTextBox1.SelectAll()
                            RichTextBox1.SelectionStart = RichTextBox1.TextLength
                            RichTextBox1.SelectedText = vbCrLf
                            RichTextBox1.SelectAll()
                            RichTextBox1.SelectionStart = RichTextBox1.TextLength
                            RichTextBox1.SelectedText = "【" + curTabName(CInt(pageOrder(index)) - 2) + "】" + vbCrLf
                        End If
                        RichTextBox1.SelectAll()
                        RichTextBox1.SelectionStart = RichTextBox1.TextLength
                        RichTextBox1.SelectedRtf = RtfBuffer(CInt(pageOrder(index)) - 1).Rtf
                    End If
                Next
                ' One font is applied to the whole text, and then the dark or light colours.
                RichTextBox1.SelectAll()
                RichTextBox1.SelectionFont = New Font(fontName1, fontSize1)
                RichTextBox1.SelectionLength = 0
                Dim currentC As New LorraRia.DarkMode
                currentC.DarkMode_RichTextBox_Sub_1(DarkMode, RichTextBox1)
                RichTextBox1.Visible = True
                ' Mono draws wrapped lines of text inserted while the box was hidden over each other; the
                ' text loaded again is laid out anew.
                RichTextBox1.Rtf = RichTextBox1.Rtf
                dySpacingAndLineSpacingResetSub(RichTextBox1)
            End If
        End Using
        Application.DoEvents()
        SplitContainer1.Panel2.Invalidate()
    End Sub

    ''' <summary>
    ''' Strips "/" and "-" from the date and builds TALNOREL_Path\yyyyMM\yyyyMMdd.rtf and .dat into
    ''' rtfFile and datFile. Returns True if either file exists.
    ''' </summary>
    Private Function DiaryDataCheck(ByRef para As String) As Boolean
        Dim curYYYYMMDD As String = para.Replace("/", "").Replace("-", "")
        Dim fPath As String = TALNOREL_Path & Strings.Left(curYYYYMMDD, 6) & "\"
        rtfFile = fPath & curYYYYMMDD & ".rtf"
        datFile = fPath & curYYYYMMDD & ".dat"
        If File.Exists(rtfFile) = True OrElse File.Exists(datFile) = True Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Applies two paragraph formats to the whole text: space-after 0, then line spacing with the
    ''' value ScrollWidth. Each &amp;H447 message is sent between &amp;HB1 messages with ranges 0,-1
    ''' and -1,-1.
    ''' </summary>
    Private Sub dySpacingAndLineSpacingResetSub(ByRef RTBox As RichTextBox)
        RTBox.SelectAll()
        Dim sm As New SendMessageAPI
        sm.SendMessageAPI(RTBox.Handle.ToInt32, &HB1, 0, -1)
        sm.ParaFormat.cbSize = Len(sm.ParaFormat)
        sm.ParaFormat.dwMask = &H80  'PFM_SPACEAFTER
        sm.ParaFormat.dySpaceAfter = 0
        sm.SendMessageAPI(RTBox.Handle.ToInt32, &H447, 0)
        sm.SendMessageAPI(RTBox.Handle.ToInt32, &HB1, -1, -1)
        sm.ParaFormat.cbSize = Len(sm.ParaFormat)
        sm.ParaFormat.dwMask = &H100 'PFM_LINESPACING
        sm.ParaFormat.bLineSpacingRule = 5
        sm.ParaFormat.dyLineSpacing = ScrollWidth
        sm.SendMessageAPI(RTBox.Handle.ToInt32, &HB1, 0, -1)
        sm.SendMessageAPI(RTBox.Handle.ToInt32, &H447, 0)
        sm.SendMessageAPI(RTBox.Handle.ToInt32, &HB1, -1, -1)
        sm = Nothing
        RTBox.SelectionLength = 0
    End Sub

    ''' <summary>
    ''' Draws a horizontal rule 2 pixels above the top of each text line after the first. Below the
    ''' text, it continues at steps of font height + 7 pixels until it passes the client height. The
    ''' loop ends only in that fallback branch, so every text line is visited first. The 9-point
    ''' font serves only to size the steps.
    ''' </summary>
    Private Sub GridDrawSub(ByRef RTB As RichTextBox)
        Dim p As New Pen(Color.Silver)
        If DarkMode Then
            p.Color = BaseLightColor
        End If
        Dim fn As New Font("メイリオ", 9)
        Dim gr As Graphics = RTB.CreateGraphics
        Dim ch As Integer = 0
        Dim lnCount As Integer = 0
        Do
            lnCount += 1
            Dim thisLn As Integer = RTB.GetFirstCharIndexFromLine(lnCount)
            If thisLn > 0 Then
                ch = RTB.GetPositionFromCharIndex(thisLn).Y - 2
            Else
                ch += fn.Height + 7
                If ch >= RTB.ClientSize.Height Then
                    Exit Do
                End If
            End If
            gr.DrawLine(p, 1, ch, RTB.ClientSize.Width - 2, ch)
        Loop
        gr.Dispose()
        fn.Dispose()
        p.Dispose()
    End Sub

    Public Function GetLastLineHeightFunction(ByRef RTBox As RichTextBox, ByVal FontName As String, ByVal Fontsize As Integer) As Integer
        Dim tempRtb As New RichTextBox
        tempRtb.Size = New Point(1000, 200)
        tempRtb.Rtf = RTBox.Rtf
        Dim tempRtb2 As New RichTextBox
        tempRtb2.Size = New Point(1000, 200)
        If tempRtb.TextLength > 0 Then
            ' The count returned by GetLineLengthFunction, minus one, is used as the index of the
            ' last line.
            Dim bk As Integer = tempRtb.GetFirstCharIndexFromLine(GetLineLengthFunction(tempRtb) - 1)
            tempRtb.Select(bk, tempRtb.TextLength - bk)
            tempRtb2.Rtf = tempRtb.SelectedRtf
            If tempRtb2.Text.EndsWith(vbLf) = False Then
                tempRtb2.AppendText(vbLf)
            End If
            tempRtb2.AppendText("56789")
            Dim ln As Integer = tempRtb2.GetFirstCharIndexFromLine(0)
            Dim fst As Point = tempRtb2.GetPositionFromCharIndex(ln)
            ln = tempRtb2.GetFirstCharIndexFromLine(1)
            Dim lst As Point = tempRtb2.GetPositionFromCharIndex(ln)
            tempRtb.Dispose()
            tempRtb2.Dispose()
            Return lst.Y - fst.Y
        Else
            tempRtb.Dispose()
            tempRtb2.Dispose()
            Return GetDefaultLineHeightFunction(FontName, Fontsize)
        End If
    End Function

    Private Function GetLineLengthFunction(ByRef RTBox As RichTextBox) As Integer
        Dim gl As Integer = SendMessage(RTBox.Handle, &HBA, 0, 0)
        Return gl
    End Function

    ''' <summary>
    ''' Measures the Y gap between the first two lines of a three-line sample set in the given font.
    ''' </summary>
    Public Function GetDefaultLineHeightFunction(ByVal fontName As String, ByVal fontSize As Single) As Integer
        Using tempRtb As New RichTextBox
            tempRtb.Font = New Font(fontName, fontSize)
            tempRtb.Text = "1" & vbLf & "2" & vbLf & "3"
            Dim ln As Integer = tempRtb.GetFirstCharIndexFromLine(0)
            Dim fst As Point = tempRtb.GetPositionFromCharIndex(ln)
            ln = tempRtb.GetFirstCharIndexFromLine(1)
            Dim lst As Point = tempRtb.GetPositionFromCharIndex(ln)
            Return lst.Y - fst.Y
        End Using
    End Function

    ''' <summary>
    ''' Replaces the strip's own item tooltips with one balloon tooltip on the strip that shows the
    ''' hovered item's ToolTipText.
    ''' </summary>
    Private Sub ToolStrip1_MouseEnter_ToolTip(sender As Object, e As EventArgs) Handles tsClose.MouseEnter,
        tsUp.MouseEnter, tsDown.MouseEnter, tsAutoUp.MouseEnter, tsAutoDown.MouseEnter, tsTool.MouseEnter, tsHelp.MouseEnter, tsAutoStop.MouseEnter
        ToolStrip1.ShowItemToolTips = False
        ToolTip1.AutoPopDelay = 5000
        ToolTip1.IsBalloon = True
        ToolTip1.SetToolTip(ToolStrip1, sender.tooltiptext)
    End Sub

    Private Sub ToolStrip1_MouseMove(sender As Object, e As MouseEventArgs) Handles ToolStrip1.MouseMove
        ' Moving over the strip off its buttons restores item tooltips and clears the balloon.
        If Not TypeOf ToolStrip1.GetItemAt(e.Location) Is ToolStripButton Then
            ToolStrip1.ShowItemToolTips = True
            ToolTip1.SetToolTip(sender, "")
        End If
    End Sub

    Private Sub ToolStrip2_MouseEnter_ToolTip(sender As Object, e As EventArgs) Handles tsTreeFlat.MouseEnter, tsOrder.MouseEnter
        ToolStrip2.ShowItemToolTips = False
        ToolTip1.AutoPopDelay = 5000
        ToolTip1.IsBalloon = True
        ToolTip1.SetToolTip(ToolStrip2, sender.tooltiptext)
    End Sub

    ''' <summary>
    ''' Restores item tooltips and clears the balloon once the pointer is over neither tsTreeFlat
    ''' nor tsOrder.
    ''' </summary>
    Private Sub ToolStrip2_MouseMove(sender As Object, e As MouseEventArgs) Handles ToolStrip2.MouseMove
        If ToolStrip2.GetItemAt(e.Location) IsNot tsTreeFlat AndAlso ToolStrip2.GetItemAt(e.Location) IsNot tsOrder Then
            ToolStrip2.ShowItemToolTips = True
            ToolTip1.SetToolTip(sender, "")
        End If
    End Sub

    ''' <summary>
    ''' Every balloon is given the fixed size of 500 by 50.
    ''' </summary>
    Private Sub ToolTip1_Popup(sender As Object, e As PopupEventArgs) Handles ToolTip1.Popup
        e.ToolTipSize = New Size(500, 50)
    End Sub

#End Region

End Class
End Namespace
