' Runs a modal photo search: it scans dated photo folders under ImageFolder for comment text,
' shows each hit as a tile in Panel1, and can open a diary popup or an enlarged view from a tile.
' The form shows itself in its constructor. Load restores settings and binds the slot-0 designer
' controls, and the Search button then starts doDispSub, which fixes the yyyyMM range and calls
' photoSearchSub. For each hit, ControlCreateSub builds the slot at index tCtr and PhotoDispSub
' fills it, so tCtr is both the hit count and the next free slot. A second click during a search
' only sets StopFlag, which the folder loop reads after each Application.DoEvents.
Imports System.IO
Imports System.Globalization
Imports LorraRia
Imports LordaDor.NX
Imports BelraRa.NX
Imports Microsoft.VisualBasic
Namespace QuaroRo.NX
Public Class frmSearchView

    ''' <summary>
    ''' Stays False until Shown, so the Changed handlers ignore the values that GroupBox2SetSub
    ''' writes into the controls during Load and leave the restored fields alone.
    ''' </summary>
    Dim LoadSw As Boolean = False
    ''' <summary>
    ''' Number of tiles filled so far, and the index the next hit is written to in every control and
    ''' picture array.
    ''' </summary>
    Dim tCtr As Integer
    ''' <summary>
    ''' Holds CheckBox1.CheckState as an integer: 0 when unchecked, 1 when checked. Nonzero means
    ''' every dated folder is searched, whatever the date range.
    ''' </summary>
    Dim TaisyoHani As Integer
    Dim firstYear As Integer
    Dim firstMonth As Integer
    ''' <summary>
    ''' Range text from ComboBox1, in the forms GroupBox2SetSub lists: a count followed by "か月間", a
    ''' count followed by "年間", or "すべて".
    ''' </summary>
    Dim HojiKikan As String
    ''' <summary>
    ''' Both bounds are six-digit yyyyMM strings, because hizukeCheckFunc compares them as strings.
    ''' </summary>
    Dim firstYYMM As String
    Dim lastYYMM As String
    ''' <summary>
    ''' Set once the user chooses to go past PicDispMaxKensu, so the limit prompt is shown at most
    ''' once per search.
    ''' </summary>
    Dim MaxIgnoreFlag As Boolean
    Dim StopFlag As Boolean
    ''' <summary>
    ''' Search history as a single tab-joined setting; stringTbl is its split form and keeps the
    ''' newest entry first.
    ''' </summary>
    Dim SString As String
    Dim stringTbl() As String
    ''' <summary>
    ''' Index 0 of these arrays holds the designer controls, which act as the template that
    ''' ControlCreateSub copies for every higher slot.
    ''' </summary>
    Dim GroupBox1(0) As GroupBox
    Dim PictureBox1(0) As PictureBox
    Public LblFileName(0) As Label
    Public LblDate(0) As LinkLabel
    Public LblComment(0) As Label
    Dim LblSeqNo(0) As Label
    ''' <summary>
    ''' Parallel to the tiles by slot index, and passed whole to PhotoEnlarge.
    ''' </summary>
    Dim picFileNameArray() As String
    Dim picImageArray() As Image
    Dim picDateArray() As DateTime
    ''' <summary>
    ''' Distinct hit dates in the order they were found; the popup gets this array as its date list.
    ''' </summary>
    Dim DateArray() As DateTime
    ''' <summary>
    ''' Index of the last entry in DateArray; -1 means the array is empty for this search.
    ''' </summary>
    Dim DateCtr As Integer = -1
    Dim FmPopup As FrmPopup
    ''' <summary>
    ''' Date shown in the open popup. Nothing, the default DateTime, means no popup is open.
    ''' </summary>
    Dim WDate As DateTime = Nothing

    ''' <summary>
    ''' Because ShowDialog is called here, a caller's New frmSearchView does not return until the
    ''' window has been closed.
    ''' </summary>
    Public Sub New()
        Me.InitializeComponent()
        Call StartupSub()
        Me.ShowDialog()
    End Sub

    Private Sub frmSearchView_Load(sender As Object, e As EventArgs) Handles Me.Load
        DarkMode = GetSetting("TALNOREL_Diary.NP", "StartUp", "DarkMode", "False")
        Dim DMdl As New DarkMode
        DMdl.ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)
        fmSearchView = Me
        ' Must run before GroupBox2SetSub, which copies the restored fields into the range
        ' controls.
        Call RegistryGetSub2()
        GroupBox1(0) = GroupBox1_0000
        PictureBox1(0) = PictureBox1_0000
        LblFileName(0) = LblFileName_0000
        LblDate(0) = lblDate_0000
        LblComment(0) = LblComment_0000
        LblSeqNo(0) = LblSeqNo_0000
        PictureBox3_0000.Visible = False
        PictureBox4_0000.Visible = False
        GroupBox1(0).Visible = False
        tCtr = 0
        PictureBox2.Visible = False
        PictureBox2.Enabled = False
        tsLabel1.Text = ""
        tsLabel2.Text = ""
        tsLabel3.Text = ""
        tsClear.Enabled = False
        Panel2.BackColor = BaseMiddleColor2
        Call GroupBox2SetSub()
    End Sub

    ''' <summary>
    ''' The tiles are laid out again in ascending order, because each tile's position comes from the
    ''' one before it. Before Shown no layout is done.
    ''' </summary>
    Private Sub frmSearchView_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        If LoadSw Then
            Application.DoEvents()
            For i As Integer = 0 To tCtr - 1
                Call GroupBoxRePlaceSub(i, Panel1, GroupBox1)
            Next
        End If
    End Sub

    Private Sub StatusStrip1_Paint(sender As Object, e As PaintEventArgs) Handles StatusStrip1.Paint
        Dim Grad As New Gradation
        Grad.ControlGradation(StatusStrip1, e.Graphics, BaseMiddleColor, BaseLightColor, SystemColors.Control, 3)
    End Sub

    Private Sub frmSearchView_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ComboBox2.Select()
        LoadSw = True
    End Sub

    Private Sub frmSearchView_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Writes the geometry that RegistryGetSub2 reads back the next time the form opens.
        SaveSetting("TALNOREL_Diary.NP", "SearchView", "WindowState", CInt(Me.WindowState))
        SaveSetting("TALNOREL_Diary.NP", "SearchView", "Width", Me.Width)
        SaveSetting("TALNOREL_Diary.NP", "SearchView", "Height", Me.Height)
        SaveSetting("TALNOREL_Diary.NP", "SearchView", "Top", Me.Top)
        SaveSetting("TALNOREL_Diary.NP", "SearchView", "Left", Me.Left)
        ' Closes the help window that tsHelp may have opened without a modal owner.
        For Each frm2 As Form In Application.OpenForms
            If frm2.Name = "frmHelp" Then
                frm2.Close()
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Each setting string is converted implicitly to the field's type. The size and position
    ''' defaults are the current values, and the start year and month default to today.
    ''' </summary>
    Public Sub RegistryGetSub2()
        Me.WindowState = GetSetting("TALNOREL_Diary.NP", "SearchView", "WindowState", "0")
        Me.Width = GetSetting("TALNOREL_Diary.NP", "SearchView", "Width", Me.Width)
        Me.Height = GetSetting("TALNOREL_Diary.NP", "SearchView", "Height", Me.Height)
        Me.Top = GetSetting("TALNOREL_Diary.NP", "SearchView", "Top", Me.Top)
        Me.Left = GetSetting("TALNOREL_Diary.NP", "SearchView", "Left", Me.Left)
        PicDispMaxKensu = GetSetting("TALNOREL_Diary.NP", "SearchView", "PicDispMaxKensu", "100")
        TaisyoHani = GetSetting("TALNOREL_Diary.NP", "SearchView", "TaisyoHani", "0")
        firstYear = GetSetting("TALNOREL_Diary.NP", "SearchView", "firstYear", Today.ToString("yyyy"))
        firstMonth = GetSetting("TALNOREL_Diary.NP", "SearchView", "firstMonth", Today.ToString("MM"))
        HojiKikan = GetSetting("TALNOREL_Diary.NP", "SearchView", "HojiKikan", "1年間")
    End Sub

    ''' <summary>
    ''' Flows the boxes left to right with a 2 px overlap and wraps to a new row that overlaps the
    ''' previous one by 8 px. Example: panel width 800 and grBox(0).Left 10 give a limit of 790. A
    ''' previous Right of 400 and a width of 200 give 398 + 200 = 598 &lt; 790, so the box stays on
    ''' the same row. A box that would end at 796 starts a new row at Left 10. Index 0 is never
    ''' moved.
    ''' </summary>
    Private Sub GroupBoxRePlaceSub(Idx As Integer, ByRef panel As Panel, ByRef grBox() As GroupBox)  'グループボックスのリフレッシュ(検索時)

        Dim PanelWidth As Integer = panel.Width - grBox(0).Left
        If Idx > 0 Then
            Dim LeftX As Integer = grBox(Idx - 1).Right - 2
            If LeftX + grBox(Idx).Width < PanelWidth Then
                grBox(Idx).Top = grBox(Idx - 1).Top
                grBox(Idx).Left = LeftX
            Else
                grBox(Idx).Top = grBox(Idx - 1).Bottom - 8
                grBox(Idx).Left = grBox(0).Left
            End If
        End If

    End Sub

    Private Sub CheckBox1_CheckStateChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckStateChanged
        If LoadSw Then
            ' CheckState becomes 0 or 1 here. A checked box makes the range controls meaningless,
            ' so they are disabled.
            TaisyoHani = CheckBox1.CheckState
            If CheckBox1.CheckState = CheckState.Checked Then
                NumericUpDown1.Enabled = False
                NumericUpDown2.Enabled = False
                ComboBox1.Enabled = False
            Else
                NumericUpDown1.Enabled = True
                NumericUpDown2.Enabled = True
                ComboBox1.Enabled = True
            End If
        End If
    End Sub

    Private Sub NumericUpDown1_2_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown1.ValueChanged, NumericUpDown2.ValueChanged
        If LoadSw Then
            firstYear = NumericUpDown1.Value
            firstMonth = NumericUpDown2.Value
        End If
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        If LoadSw Then
            HojiKikan = ComboBox1.Text
        End If
    End Sub

    Private Sub ToolStrip1_MouseEnter(sender As Object, e As EventArgs) Handles tsHelp.MouseEnter, tsClose.MouseEnter, tsTool.MouseEnter, tsClear.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub ToolStrip1_MouseLeave(sender As Object, e As EventArgs) Handles tsHelp.MouseLeave, tsClose.MouseLeave, tsTool.MouseLeave, tsClear.MouseLeave
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub ToolStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked
        Dim f As Form
        Dim sPos As Point = New Point(e.ClickedItem.Bounds.X, e.ClickedItem.Bounds.Y)
        Dim cPos As Point = PointToScreen(sPos)
        Select Case e.ClickedItem.Name
            ' The clicked item's Name picks the action. Clear also empties the search text, and
            ' the button stays disabled until the next search ends.
            Case "tsClose"
                Me.Close()
            Case "tsClear"
                Call doClearSub()
                ComboBox2.Text = ""
                tsClear.Enabled = False
            Case "tsTool"
                f = New frmTool2
                f.ShowDialog()
                f.Dispose()
            Case "tsHelp"
                ' Shown modelessly with this form as owner, and closed again in FormClosing.
                f = New TRZR_Help.NX.frmHelp With {.cmdLinkAddress = "Photo.htm#0060"}
                f.Show(Me)
        End Select
    End Sub
    ''' <summary>
    ''' Also wired to SearchBtn.KeyDown, so Shift+Enter starts a search while the button has focus.
    ''' </summary>
    Private Sub frmSearchView_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown, SearchBtn.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                Me.Close()
            Case Keys.Enter
                If (e.Modifiers And Keys.Shift) = Keys.Shift Then
                    SearchBtn.PerformClick()
                    e.SuppressKeyPress = True
                End If
            Case Keys.Up
                ' The AutoScrollPosition getter returns a negative offset, so it is negated before
                ' 30 px is applied. Example: scrolled 120 px down gives a Y of -120, and Up sets
                ' (0, 90).
                Panel1.AutoScrollPosition = New Point(0, -Panel1.AutoScrollPosition.Y - 30)
                e.SuppressKeyPress = True
            Case Keys.Down
                Panel1.AutoScrollPosition = New Point(0, -Panel1.AutoScrollPosition.Y + 30)
                e.SuppressKeyPress = True
        End Select
    End Sub
    <System.Security.Permissions.UIPermission(System.Security.Permissions.SecurityAction.Demand, Window:=System.Security.Permissions.UIPermissionWindow.AllWindows)>
    Protected Overrides Function ProcessDialogKey(ByVal keyData As Keys) As Boolean
        Dim disableProcessing As Boolean = False

        Select Case (keyData And Keys.KeyCode)
            Case Keys.Up
                Panel1.AutoScrollPosition = New Point(0, -Panel1.AutoScrollPosition.Y - 30)
                disableProcessing = True
            Case Keys.Down
                Panel1.AutoScrollPosition = New Point(0, -Panel1.AutoScrollPosition.Y + 30)
                disableProcessing = True
        End Select

        If disableProcessing Then
            ' Returning True marks the key as handled, so focus navigation does not also run.
            Return True
        Else
            ' 処理をベースクラスに渡す
            Return MyBase.ProcessDialogKey(keyData)
        End If
    End Function

    Private Sub SearchBtn_MouseEnter(sender As Object, e As EventArgs) Handles SearchBtn.MouseEnter
        ' Hovering gives the button focus, so its KeyDown handler receives Shift+Enter.
        SearchBtn.Focus()
    End Sub

    Private Sub SearchBtn_Click(sender As Object, e As EventArgs) Handles SearchBtn.Click
        ' DispReadyFlag is True only while photoSearchSub runs. A click that arrives then through
        ' DoEvents just asks the loop to stop.
        Select Case DispReadyFlag
            Case False
                If ComboBox2.Text.Trim = "" Then
                    MsgBox("検索文字列を指定して下さい", MsgBoxStyle.Critical)
                    Exit Sub
                End If
                StopFlag = False
                Call doDispSub()
            Case True
                StopFlag = True
        End Select
    End Sub
    ''' <summary>
    ''' Saves the range settings, locks the UI, computes the range and searches, then unlocks.
    ''' Example: 2023, 11 and "3か月間" give "2023/11", which is 2023-11-01 plus 2 months, so lastYYMM
    ''' is "202401" and firstYYMM becomes "202311". "2年間" adds 23 months instead. Any other text,
    ''' such as "すべて", gives "999912".
    ''' </summary>
    Private Sub doDispSub()

        SaveSetting("TALNOREL_Diary.NP", "SearchView", "TaisyoHani", TaisyoHani)
        SaveSetting("TALNOREL_Diary.NP", "SearchView", "firstYear", firstYear)
        SaveSetting("TALNOREL_Diary.NP", "SearchView", "firstMonth", firstMonth)
        SaveSetting("TALNOREL_Diary.NP", "SearchView", "HojiKikan", HojiKikan)

        PictureBox2.Visible = True
        PictureBox2.Enabled = True
        GroupBox3.Enabled = False
        GroupBox2.Enabled = False
        tsClear.Enabled = False
        tsClose.Enabled = False
        tsTool.Enabled = False
        ' The close box is removed so the form cannot be closed while photoSearchSub is still
        ' running its loop.
        Me.ControlBox = False

        firstYYMM = firstYear & "/" & firstMonth.ToString("00")
        If Strings.Right(HojiKikan, 3) = "か月間" Then
            lastYYMM = CDate(firstYYMM).AddMonths(CInt(Replace(HojiKikan, "か月間", "")) - 1).ToString("yyyyMM")
        ElseIf Strings.Right(HojiKikan, 2) = "年間" Then
            lastYYMM = CDate(firstYYMM).AddMonths(CInt(Replace(HojiKikan, "年間", "")) * 12 - 1).ToString("yyyyMM")
        Else
            lastYYMM = "999912"
        End If
        firstYYMM = firstYYMM.Replace("/", "").Replace("-", "")

        Call photoSearchSub()

        PictureBox2.Visible = False
        PictureBox2.Enabled = False
        GroupBox3.Enabled = True
        GroupBox2.Enabled = True
        tsClear.Enabled = True
        tsClose.Enabled = True
        tsTool.Enabled = True
        Me.ControlBox = True
        If tCtr = 0 Then MsgBox("該当する写真が見つかりませんでした", MsgBoxStyle.Information + MsgBoxStyle.MsgBoxSetForeground, Title:="徒然Diary.NX")
        ' Scrolls back to the top after photoSearchSub has scrolled to the last hit.
        Panel1.AutoScrollPosition = New Point(0, 0)
        Panel1.Select()
    End Sub

    ''' <summary>
    ''' Disposes the controls that ControlCreateSub created for slots 1 and up. The slot-0 designer
    ''' controls are only emptied and hidden, because they are reused. The arrays keep their length,
    ''' and ControlCreateSub overwrites their entries from slot 1 up.
    ''' </summary>
    Private Sub doClearSub()
        If tCtr > 1 Then  'グループボックスの消去
            For i As Integer = 1 To tCtr - 1
                GroupBox1(i).Dispose()
                PictureBox1(i).Dispose()
                LblFileName(i).Dispose()
                LblDate(i).Dispose()
                LblComment(i).Dispose()
                LblSeqNo(i).Dispose()
            Next
        End If
        PictureBox1(0).Image = Nothing
        If picImageArray IsNot Nothing Then
            ' Only the first tCtr images belong to the current results. Math.Min keeps the loop
            ' inside the array.
            For i As Integer = 0 To Math.Min(tCtr, picImageArray.Length) - 1
                If picImageArray(i) IsNot Nothing Then picImageArray(i).Dispose()
            Next
        End If
        GroupBox1(0).Visible = False
        tempImage = Nothing
        tsLabel1.Text = ""
        tsLabel2.Text = ""
        tsLabel3.Text = ""
        tCtr = 0
    End Sub

    Private Sub lblDate_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        tsLabel3.Text = "クリックするとポップアップビューアが開きます"
    End Sub

    Private Sub lblDate_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        tsLabel3.Text = ""
    End Sub

    ''' <summary>
    ''' Toggles one popup viewer. With no popup open, it opens one for the clicked date and disables
    ''' the search controls. Clicking the date that is already shown closes it, and any other date
    ''' reuses the same popup through ReShow.
    ''' </summary>
    Private Sub lblDate_LinkClicked(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim lbl As LinkLabel = CType(sender, LinkLabel)
        ' The label text is "yyyy/MM/dd(曜)", and its first 10 characters are the date. The diary
        ' day is looked up as TALNOREL_Path\yyyyMM\yyyyMMdd.dat or .rtf.
        Dim PopupDate As Date = CDate(Microsoft.VisualBasic.Left(lbl.Text, 10)).ToString("yyyy/MM/dd")
        Dim TRZR_File As String = TALNOREL_Path & PopupDate.ToString("yyyyMM") & "\" & PopupDate.ToString("yyyyMMdd") & ".dat"
        Dim RTF_File As String = TALNOREL_Path & PopupDate.ToString("yyyyMM") & "\" & PopupDate.ToString("yyyyMMdd") & ".rtf"
        If IO.File.Exists(TRZR_File) Or IO.File.Exists(RTF_File) Then
            ' WDate being Nothing means no popup is open.
            If WDate = Nothing Then
                WDate = PopupDate
                FmPopup = New FrmPopup
                FmPopup.argKubun = 9
                FmPopup.argDate = PopupDate.ToString("yyyy/MM/dd")
                FmPopup.argDateArray = DateArray
                FmPopup.argPage = 0
                AddHandler FmPopup.FormClosed, AddressOf FmPopup_FormClosed
                FmPopup.Show(Me)
                ToolStrip1.Enabled = False
                GroupBox2.Enabled = False
                GroupBox3.Enabled = False
                SearchBtn.Enabled = False
            Else
                If WDate = PopupDate Then
                    ' Detaches the handler, then does the same reset that FmPopup_FormClosed does
                    ' when the user closes the popup.
                    RemoveHandler FmPopup.FormClosed, AddressOf FmPopup_FormClosed
                    FmPopup.Dispose()
                    FmPopup = Nothing
                    WDate = Nothing
                    ToolStrip1.Enabled = True
                    GroupBox2.Enabled = True
                    GroupBox3.Enabled = True
                    SearchBtn.Enabled = True
                Else
                    WDate = PopupDate
                    FmPopup.argKubun = 9
                    FmPopup.argDate = PopupDate.ToString("yyyy/MM/dd")
                    FmPopup.argDateArray = DateArray
                    FmPopup.argPage = 0
                    FmPopup.ReShow()
                    FmPopup.BringToFront()
                End If
            End If
        Else
            MsgBox("この日の日記はありません", MsgBoxStyle.Information + MsgBoxStyle.MsgBoxSetForeground, Title:="徒然Diary.NX")
        End If
    End Sub

    ''' <summary>
    ''' Runs when the user closes the popup. It drops the popup reference and enables the controls
    ''' that the open branch disabled.
    ''' </summary>
    Private Sub FmPopup_FormClosed(sender As Object, e As FormClosedEventArgs)
        FmPopup.Dispose()
        FmPopup = Nothing
        WDate = Nothing
        ToolStrip1.Enabled = True
        GroupBox2.Enabled = True
        GroupBox3.Enabled = True
        SearchBtn.Enabled = True
    End Sub
    Private Sub PictureBox1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        Call PictureBox1MouseEnterSub(CType(sender, PictureBox), tsLabel3)
    End Sub

    Private Sub PictureBox1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        Call PictureBox1MouseLeaveSub(CType(sender, PictureBox), tsLabel3)
    End Sub

    Private Sub PictureBox1_MouseUp_Left(ByVal sender As Object, ByVal e As MouseEventArgs)
        If (e.Button And MouseButtons.Left) = MouseButtons.Left Then
            ' Gets the slot index from the last four characters of the name. PhotoDispSub names
            ' created boxes "0001", "0002" and so on, and the designer box ends in "0000", so it
            ' maps to 0.
            Dim picNo As Integer = Int(Strings.Right(CType(sender, PictureBox).Name, 4))
            Dim OpenViewer As New BelraRa.NX.PhotoEnlarge
            ' Passes the whole set of parallel arrays, the clicked index and that tile's date to
            ' the enlarged viewer.
            OpenViewer.PhotoEnlarge(picFileNameArray, PictureBox1, picImageArray, picNo, picDateArray(picNo))
        End If
    End Sub
    Private Sub GroupBox2SetSub()
        ' A nonzero TaisyoHani converts to True.
        CheckBox1.Checked = TaisyoHani
        ' Minimum and Maximum are set before Value, because NumericUpDown does not accept a Value
        ' outside its range. The stored year must lie in 1900 to 9999 and the month in 1 to 12.
        NumericUpDown1.Minimum = 1900
        NumericUpDown1.Maximum = 9999
        NumericUpDown1.Value = firstYear
        NumericUpDown2.Minimum = 1
        NumericUpDown2.Maximum = 12
        NumericUpDown2.Value = firstMonth
        ComboBox1.Items.Clear()
        ' These entries are the forms doDispSub parses: 1 to 11 followed by "か月間", 1 to 5 followed
        ' by "年間", and "すべて" for no upper bound.
        For i As Integer = 1 To 11
            ComboBox1.Items.Add(i & "か月間")
        Next
        For i As Integer = 1 To 5
            ComboBox1.Items.Add(i & "年間")
        Next
        ComboBox1.Items.Add("すべて")
        ComboBox1.Text = HojiKikan
        If CheckBox1.Checked Then
            NumericUpDown1.Enabled = False
            NumericUpDown2.Enabled = False
            ComboBox1.Enabled = False
        End If

        ' Loads the search history with the newest entry first; stringTbl stays set for
        ' searchStringRegWriteSub.
        SString = GetSetting("TALNOREL_Diary.NP", "SearchView", "SString", "")
        ComboBox2.Items.Clear()
        If SString <> "" Then
            stringTbl = Split(SString, vbTab)
            ComboBox2.Items.AddRange(stringTbl)
        End If
        ComboBox2.Text = ""
    End Sub

    ''' <summary>
    ''' Resets the results, then walks the date-named folders, reads each folder's comment list and
    ''' adds a tile for every matching photo. It stops early on StopFlag or when the user accepts
    ''' the hit limit. Last, it updates the history and the status labels.
    ''' </summary>
    Private Sub photoSearchSub()  '//検索処理実行

        '//画面処理（検索準備）
        DispReadyFlag = True
        SearchBtn.Text = "検索中断"
        SearchBtn.ForeColor = Color.Red
        ToolTip1.SetToolTip(SearchBtn, "検索を中断する")
        Call doClearSub()
        Me.Cursor = Cursors.WaitCursor
        Panel1.Cursor = Cursors.WaitCursor
        GroupBox2.Enabled = False
        tsClear.Enabled = False
        tsLabel1.Text = ""
        tsLabel2.Text = ""
        tsLabel3.Text = ""
        DateCtr = -1
        MaxIgnoreFlag = False

        '//検索文字列の抽出
        ComboBox2.Text = Replace(Trim(ComboBox2.Text), "　", " ")
        For i As Integer = 1 To 50
            ComboBox2.Text = Replace(ComboBox2.Text, Space(i), " ")
        Next
        Dim sstr() As String = ComboBox2.Text.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)

        '//写真フォルダの取得
        ' Sorted, as Windows lists them: Mono lists folders in the file system's order, and the hits and the
        ' popup's date list run in date order.
        For Each folder As String In Directory.GetDirectories(ImageFolder).OrderBy(Function(d) d, StringComparer.Ordinal)
            If StopFlag Then Exit For
            Dim folder_name As String = Path.GetFileName(folder)

            ' Folders whose names are not dates in range are skipped, and so is their DoEvents
            ' call.
            If hizukeCheckFunc(folder_name) Then
                ' The comment list is a text file named after its folder, inside that folder.
                Dim writePath As String = folder & "\" & folder_name & ".txt"

                '//テキストファイルの取得
                If IO.File.Exists(writePath) Then
                    tsLabel1.Text = Microsoft.VisualBasic.Left(folder_name, 4) & "/" &
                    Microsoft.VisualBasic.Mid(folder_name, 5, 2) & "/" & Microsoft.VisualBasic.Right(folder_name, 2) &
                    "を検索中です"

                    ' Parse state: 0 skips lines until the comment header, and 1 reads
                    ' "file=comment" pairs until the next section header. Example: "IMG_01.jpg=at
                    ' the beach" splits into 2 parts, so Kensu is 1. A line without exactly one
                    ' "=" ends the scan of this file.
                    Dim SeqNo As Integer = 0
                    ' The text file is read as Shift_JIS.
                    Dim Enc As System.Text.Encoding = System.Text.Encoding.GetEncoding("shift_jis")
                    Dim SearchLines() As String = IO.File.ReadAllLines(writePath, Enc)
                    For j As Integer = 0 To SearchLines.GetUpperBound(0)
                        Select Case SeqNo
                            Case 0
                                If SearchLines(j) = "[記念写真コメント]" Then
                                    SeqNo = 1
                                End If
                            Case 1
                                If SearchLines(j) = "[並び順]" Then Exit For
                                Dim DataTbl() As String = Strings.Split(SearchLines(j), "=")
                                Dim Kensu As Integer = DataTbl.GetUpperBound(0)
                                If Kensu <> 1 Then Exit For
                                If stringCheckFunc(DataTbl(1), sstr) Then   '//検索によるヒビット
                                    Dim FILE As String = folder & "\" & DataTbl(0)
                                    Dim PictureImage As Image = Nothing
                                    Try
                                        ' A photo that fails to load still gets a tile, showing
                                        ' the loadFail resource.
                                        PictureImage = LoadImage(FILE)
                                    Catch ex As Exception
                                        PictureImage = My.Resources.loadFail
                                    End Try
                                    ' Both calls work on slot tCtr, so tCtr is only incremented
                                    ' once the slot has been filled.
                                    Call ControlCreateSub()                     'コントロールのクリエートとプロパティーコピー
                                    Call PhotoDispSub(folder_name, PictureImage, FILE, DataTbl(1))   'イメージのサイズ調整
                                    tCtr += 1
                                    tsLabel2.Text = CStr(tCtr) & "件の写真がヒットしました"
                                    ' Scrolls to the newest tile every 20 hits to show progress.
                                    If tCtr Mod 20 = 0 Then
                                        Panel1.ScrollControlIntoView(GroupBox1(tCtr - 1))
                                    End If
                                End If
                        End Select
                    Next
                    ' The limit is checked only after a whole folder has been read, so the count
                    ' can pass PicDispMaxKensu by the rest of that folder's hits. Answering No
                    ' sets MaxIgnoreFlag, and the prompt is not shown again.
                    If MaxIgnoreFlag = False Then
                        If tCtr >= PicDispMaxKensu Then
                            tsLabel1.Text = Space(20)
                            Dim msg As String = "検索結果が上限件数（" & PicDispMaxKensu & "件）に達しました。" & vbCrLf &
                                                 "検索を終了する場合は「はい」、上限件数を無視して検索を続ける場合は「いいえ」をクリックして下さい。" & vbCrLf & vbCrLf &
                                                 "※検索結果の件数が過剰になるとPCの資源が枯渇して徒然Diary.NXの異常終了に繋がることがあります。留意して下さい。"
                            If MsgBox(msg, MsgBoxStyle.YesNo, Title:="徒然Diary.NX") = MsgBoxResult.Yes Then Exit For
                            MaxIgnoreFlag = True
                        End If
                    End If
                End If
                ' Lets repaints and a stop click through between folders.
                Application.DoEvents()
            End If
        Next

        Call searchStringRegWriteSub()

        ' The search text is saved and put back around the reload of the history list.
        Dim x As String = ComboBox2.Text
        SString = GetSetting("TALNOREL_Diary.NP", "SearchView", "SString", "")
        ComboBox2.Items.Clear()
        If SString <> "" Then
            stringTbl = Split(SString, vbTab)
            ComboBox2.Items.AddRange(stringTbl)
        End If
        ComboBox2.Text = x

        tsLabel1.Text = Space(20)

        If tCtr = 0 Then
            tsLabel2.Text = "該当する写真が見つかりませんでした"
        Else
            tsLabel2.Text = CStr(tCtr) & "件の写真がヒットしました"
        End If
        ' Also covers the case where the user chose to stop at the limit.
        If MaxIgnoreFlag = False Then
            If tCtr >= PicDispMaxKensu Then
                tsLabel2.Text = "上限件数（" & PicDispMaxKensu & "件）を越える写真を切り捨てました"
            End If
        End If
        If tCtr > 0 Then Panel1.ScrollControlIntoView(GroupBox1(tCtr - 1))
        Me.Cursor = Cursors.Default
        Panel1.Cursor = Cursors.Default
        ' PhotoDispSub gives each tile a wait cursor, which is replaced here once the search is
        ' over.
        For i As Integer = 0 To tCtr - 1
            PictureBox1(i).Cursor = Cursors.Hand
        Next
        GroupBox2.Enabled = True
        tsClear.Enabled = True
        SearchBtn.Text = " 検  索"
        SearchBtn.ForeColor = Color.White
        ToolTip1.SetToolTip(SearchBtn, "検索を開始する")
        DispReadyFlag = False
    End Sub
    ''' <summary>
    ''' Accepts a folder name only if it is numeric with at most 8 characters. It then returns True
    ''' if CheckBox1 is checked, or if the yyyyMM prefix lies in range by string comparison.
    ''' Example: "20231115" gives "202311", which lies between "202311" and "202401".
    ''' </summary>
    Private Function hizukeCheckFunc(ByRef yyyymmdd As String) As Boolean
        If Not IsNumeric(yyyymmdd) Then Return False
        If Len(yyyymmdd) > 8 Then Return False
        If CheckBox1.Checked Then Return True
        If Strings.Left(yyyymmdd, 6) >= firstYYMM And Strings.Left(yyyymmdd, 6) <= lastYYMM Then Return True
        Return 0
    End Function
    ''' <summary>
    ''' Matches with the current culture, ignoring kana type, width and case. With RadioButton2
    ''' checked every term must appear; otherwise one term is enough. Example: terms {"cat", "dog"}
    ''' and comment "Cat photo" fail in the first mode and match in the second. An empty term array
    ''' never matches.
    ''' </summary>
    Private Function stringCheckFunc(ByRef commentStr As String, ByRef dataTbl() As String) As Boolean
        Dim hikakuInfo As CompareInfo = CultureInfo.CurrentCulture.CompareInfo
        Dim dbCtr As Integer = 0
        Dim idx As Integer
        stringCheckFunc = False
        For j As Integer = 0 To dataTbl.GetUpperBound(0)
            idx = hikakuInfo.IndexOf(commentStr, dataTbl(j), 0, CompareOptions.IgnoreKanaType Or CompareOptions.IgnoreWidth Or CompareOptions.IgnoreCase)
            If RadioButton2.Checked = True And idx = -1 Then Return False
            If idx >= 0 Then dbCtr = dbCtr + 1
        Next
        If dbCtr > 0 Then stringCheckFunc = True
    End Function

    ''' <summary>
    ''' Fills slot tCtr. The image is fitted inside the template box minus margins and centred with
    ''' 24 px kept free at the bottom for the labels. The folder name, such as "20231105", must be
    ''' yyyyMMdd for "2023/11/05" to parse.
    ''' </summary>
    Private Sub PhotoDispSub(Hizuke As String, PicImage As Image, FilePath As String, Comment As String)
        Dim PhotoSizeFit As New PhotoSizeFit
        PhotoSizeFit.PhotoSizeFit(PicImage, PictureBox1(tCtr), GroupBox1(0).Width - 24, GroupBox1(0).Height - 60)

        PictureBox1(tCtr).Image = PicImage
        PictureBox1(tCtr).Cursor = Cursors.WaitCursor

        PictureBox1(tCtr).Location = New Point(CInt((GroupBox1(tCtr).Width - PictureBox1(tCtr).Width) / 2), CInt((GroupBox1(tCtr).Height - PictureBox1(tCtr).Height - 24) / 2))
        LblSeqNo(tCtr).Text = CStr(tCtr + 1)
        Dim hoji As String = Microsoft.VisualBasic.Left(Hizuke, 4) & "/" &
        Microsoft.VisualBasic.Mid(Hizuke, 5, 2) & "/" & Microsoft.VisualBasic.Right(Hizuke, 2)
        ' Builds "yyyy/MM/dd" plus the first character of the weekday name in brackets.
        ' lblDate_LinkClicked reads the date back from the first 10 characters.
        Dim DateStr As String = CDate(hoji).ToString("yyyy/MM/dd") & "(" & Microsoft.VisualBasic.Left(WeekdayName(Weekday(CDate(hoji)), False, FirstDayOfWeek.System), 1) & ")"

        LblDate(tCtr).Text = DateStr
        LblFileName(tCtr).Text = Path.GetFileName(FilePath)
        LblComment(tCtr).Text = Comment
        ToolTip1.SetToolTip(PictureBox1(tCtr), Replace(Comment, vbTab, vbCrLf))

        ' The tile must be placed before it is shown, so it does not appear briefly at the
        ' template position.
        Call GroupBoxRePlaceSub(tCtr, Panel1, GroupBox1)
        GroupBox1(tCtr).Visible = True

        ' A date is added only if it differs from the last one. Folders are read in sorted order
        ' and hits within a folder share one date, so DateArray ends up holding distinct dates in
        ' ascending order.
        If DateCtr = -1 Then
            DateCtr += 1
            ReDim Preserve DateArray(DateCtr)
            DateArray(DateCtr) = CDate(CDate(hoji).ToString("yyyy/MM/dd"))
        Else
            If DateArray(DateCtr) <> CDate(CDate(hoji).ToString("yyyy/MM/dd")) Then
                DateCtr += 1
                ReDim Preserve DateArray(DateCtr)
                DateArray(DateCtr) = CDate(CDate(hoji).ToString("yyyy/MM/dd"))
            End If
        End If

        PictureBox1(tCtr).Tag = Comment
        ' The name gives the four-digit slot index that PictureBox1_MouseUp_Left reads back.
        PictureBox1(tCtr).Name = tCtr.ToString("0000")
        ReDim Preserve picFileNameArray(tCtr)
        ReDim Preserve picImageArray(tCtr)
        ReDim Preserve picDateArray(tCtr)
        picFileNameArray(tCtr) = Path.GetFileName(FilePath)
        picImageArray(tCtr) = PicImage
        picDateArray(tCtr) = CDate(hoji)
    End Sub

    ''' <summary>
    ''' Moves the current search text to the front of the history. Example: {"a","b","c"} with "c"
    ''' becomes {"c","a","b"}. A new text is inserted at the front, and the list is cut to 20
    ''' entries (indices 0 to 19) before it is saved tab-joined.
    ''' </summary>
    Private Sub searchStringRegWriteSub()  '//検索文字列値のレジストリー回収
        Dim flg As Boolean = False
        If SString <> "" Then
            For i As Integer = 0 To UBound(stringTbl)
                If ComboBox2.Text = stringTbl(i) Then
                    If i > 0 Then
                        For k As Integer = i - 1 To 0 Step -1
                            stringTbl(k + 1) = stringTbl(k)
                        Next
                        stringTbl(0) = ComboBox2.Text
                    End If
                    flg = True
                    Exit For
                End If
            Next
        End If
        If Not flg Then
            If SString <> "" Then
                Dim UB As Integer = stringTbl.GetUpperBound(0)
                ReDim Preserve stringTbl(UB + 1)
                For i As Integer = UB To 0 Step -1
                    stringTbl(i + 1) = stringTbl(i)
                Next
                stringTbl(0) = ComboBox2.Text
            Else
                ReDim stringTbl(0)
                stringTbl(0) = ComboBox2.Text
            End If
            If stringTbl.GetUpperBound(0) > 19 Then
                ReDim Preserve stringTbl(19)
            End If
        End If
        SaveSetting("TALNOREL_Diary.NP", "SearchView", "SString", String.Join(vbTab, stringTbl))
    End Sub

    ''' <summary>
    ''' Slot 0 reuses the designer controls. Each higher slot gets new controls: its group box is
    ''' added to Panel1 and its picture box and labels go inside that box. Every slot then copies
    ''' its look and size from slot 0.
    ''' </summary>
    Private Sub ControlCreateSub()
        If tCtr > 0 Then
            ReDim Preserve GroupBox1(tCtr)
            ReDim Preserve PictureBox1(tCtr)
            ReDim Preserve LblFileName(tCtr)
            ReDim Preserve LblDate(tCtr)
            ReDim Preserve LblComment(tCtr)
            ReDim Preserve LblSeqNo(tCtr)
            GroupBox1(tCtr) = New GroupBox
            Panel1.Controls.Add(GroupBox1(tCtr))
            PictureBox1(tCtr) = New PictureBox
            PictureBox1(tCtr).Name = "PictureBox1_" & tCtr.ToString("0000")
            LblFileName(tCtr) = New Label
            LblDate(tCtr) = New LinkLabel
            LblComment(tCtr) = New Label
            LblSeqNo(tCtr) = New Label
            PictureBox1(tCtr).Parent = GroupBox1(tCtr)
            LblFileName(tCtr).Parent = GroupBox1(tCtr)
            LblDate(tCtr).Parent = GroupBox1(tCtr)
            LblComment(tCtr).Parent = GroupBox1(tCtr)
            LblSeqNo(tCtr).Parent = GroupBox1(tCtr)
        End If

        GroupBox1(tCtr).Size = GroupBox1(0).Size
        PictureBox1(tCtr).Size = PictureBox1(0).Size
        PictureBox1(tCtr).BorderStyle = PictureBox1(0).BorderStyle
        PictureBox1(tCtr).SizeMode = PictureBox1(0).SizeMode
        PictureBox1(tCtr).Cursor = PictureBox1(0).Cursor
        LblFileName(tCtr).ForeColor = LblFileName(0).ForeColor
        LblFileName(tCtr).Font = LblFileName(0).Font
        LblFileName(tCtr).Size = LblFileName(0).Size
        LblFileName(tCtr).Dock = LblFileName(0).Dock
        LblFileName(tCtr).TextAlign = LblFileName(0).TextAlign

        LblDate(tCtr).ForeColor = LblDate(0).ForeColor
        LblDate(tCtr).LinkColor = LblDate(0).LinkColor
        LblDate(tCtr).ActiveLinkColor = LblDate(0).ActiveLinkColor
        LblDate(tCtr).LinkBehavior = LblDate(0).LinkBehavior
        LblDate(tCtr).Font = LblDate(0).Font
        LblDate(tCtr).Size = LblDate(0).Size
        LblDate(tCtr).AutoSize = LblDate(0).AutoSize
        LblDate(tCtr).Dock = LblDate(0).Dock
        LblDate(tCtr).TextAlign = LblDate(0).TextAlign
        LblDate(tCtr).BringToFront()

        LblComment(tCtr).ForeColor = LblComment(0).ForeColor
        LblComment(tCtr).Font = LblComment(0).Font
        LblComment(tCtr).Size = LblComment(0).Size
        LblComment(tCtr).AutoEllipsis = LblComment(0).AutoEllipsis
        LblComment(tCtr).AutoSize = LblComment(0).AutoSize
        LblComment(tCtr).Dock = LblComment(0).Dock
        LblComment(tCtr).TextAlign = LblComment(0).TextAlign
        LblComment(tCtr).BringToFront()

        LblSeqNo(tCtr).ForeColor = LblSeqNo(0).ForeColor
        LblSeqNo(tCtr).Font = LblSeqNo(0).Font
        LblSeqNo(tCtr).AutoSize = LblSeqNo(0).AutoSize
        LblSeqNo(tCtr).Dock = LblSeqNo(0).Dock
        LblSeqNo(tCtr).TextAlign = LblSeqNo(0).TextAlign
        LblSeqNo(tCtr).Location = LblSeqNo(0).Location

        ' Removing each handler before adding it keeps a single subscription on the slot-0
        ' controls, which are reused across searches. Removing a handler that is not attached has
        ' no effect.
        RemoveHandler PictureBox1(tCtr).MouseEnter, AddressOf PictureBox1_MouseEnter
        RemoveHandler PictureBox1(tCtr).MouseLeave, AddressOf PictureBox1_MouseLeave
        RemoveHandler PictureBox1(tCtr).MouseUp, AddressOf PictureBox1_MouseUp_Left
        RemoveHandler LblDate(tCtr).LinkClicked, AddressOf lblDate_LinkClicked
        RemoveHandler LblDate(tCtr).MouseEnter, AddressOf lblDate_MouseEnter
        RemoveHandler LblDate(tCtr).MouseLeave, AddressOf lblDate_MouseLeave
        AddHandler PictureBox1(tCtr).MouseEnter, AddressOf PictureBox1_MouseEnter
        AddHandler PictureBox1(tCtr).MouseLeave, AddressOf PictureBox1_MouseLeave
        AddHandler PictureBox1(tCtr).MouseUp, AddressOf PictureBox1_MouseUp_Left
        AddHandler LblDate(tCtr).LinkClicked, AddressOf lblDate_LinkClicked
        AddHandler LblDate(tCtr).MouseEnter, AddressOf lblDate_MouseEnter
        AddHandler LblDate(tCtr).MouseLeave, AddressOf lblDate_MouseLeave
    End Sub
    ''' <summary>
    ''' ToolTipText is read from sender late-bound, and the item text is shown in a balloon on the
    ''' whole strip in place of the item's own tooltip.
    ''' </summary>
    Private Sub ToolStrip1_MouseEnter_ToolTip(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsClear.MouseEnter, tsClose.MouseEnter, tsTool.MouseEnter, tsHelp.MouseEnter
        ToolStrip1.ShowItemToolTips = False
        ToolTip1.AutoPopDelay = 5000
        ToolTip1.IsBalloon = True
        ToolTip1.SetToolTip(ToolStrip1, sender.tooltiptext)

    End Sub
    Private Sub ToolStrip1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ToolStrip1.MouseMove
        ' Over anything other than a button, the strip balloon is cleared and the items' own
        ' tooltips are turned back on.
        If Not TypeOf ToolStrip1.GetItemAt(e.Location) Is ToolStripButton Then
            ToolTip1.SetToolTip(ToolStrip1, "")
            ToolStrip1.ShowItemToolTips = True
        End If
    End Sub
    Private Sub ToolTip1_Popup(sender As Object, e As PopupEventArgs) Handles ToolTip1.Popup
        ' Every popup of ToolTip1 is given a fixed 500 × 50 size.
        e.ToolTipSize = New Size(500, 50)
    End Sub
End Class
End Namespace
