' Shows one month of diary entries as a modal grid: one row per day, column 0 holds the day label
' and columns 1 to tab2PageSu hold each page's text. The constructor stores the starting month and
' calls ShowDialog, so New returns only after the dialog closes. Load restores window geometry and
' column widths from settings, hides unused page columns and sets the headers; Shown then fills
' the grid through EditAndDispSub. Toolbar buttons, arrow keys and the month combo change curYYMM
' and rebuild the grid. Clicking a cell opens, retargets or closes a popup viewer; month
' navigation is refused while that popup is open.
Option Explicit On
Namespace JaldaZa.NX

Public Class frmBatchView
    ''' <summary>
    ''' Stays False until the first fill in Shown finishes, so the combo handler and hover
    ''' highlighting do nothing during startup.
    ''' </summary>
    Dim LoadSw As Boolean
    ''' <summary>
    ''' Both months are "yyyy/MM" strings. cmdYYMM is the starting month that Today returns to, and
    ''' curYYMM is the month on screen. Substring(0, 4) and Substring(5, 2) depend on that layout.
    ''' </summary>
    Dim cmdYYMM As String
    Dim curYYMM As String

    ''' <summary>
    ''' Saved widths for grid columns 1 to 8, in that order, read by BatchView_RegistrySub("Get").
    ''' </summary>
    Dim intColWidth(7) As Integer

    ''' <summary>
    ''' Shared fonts are reused by every day cell, so rebuilding a month creates no new Font
    ''' objects.
    ''' </summary>
    Private Shared ReadOnly DayFontBold As New Font("メイリオ", 9.0!, FontStyle.Bold)
    Private Shared ReadOnly DayFontRegular As New Font("メイリオ", 9.0!, FontStyle.Regular)

    ''' <summary>
    ''' Number of days in the month currently shown, set at the end of each fill.
    ''' </summary>
    Public LastDay As Integer
    ''' <summary>
    ''' RowIdx and ColIdx point to the cell whose popup is open; both are -1 when there is none. The
    ''' code tests ColIdx = -1 to mean "no popup".
    ''' </summary>
    Public RowIdx As Integer
    Public ColIdx As Integer

    Public BtDateIdx As Integer
    ''' <summary>
    ''' Holds the popup viewer only while it is open; otherwise Nothing.
    ''' </summary>
    Public FmPopup As LordaDor.NX.FrmPopup
    ''' <summary>
    ''' argYYMM must be in "yyyy/MM" form, because later code parses it with CDate(value &amp;
    ''' "/01") and fixed substrings.
    ''' </summary>
    Public Sub New(argYYMM As String)

        MyBase.New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        cmdYYMM = argYYMM

        ' Runs before ShowDialog, so its setup is in place before the Load handler fires.
        CommonInitializeSub(Me)

        ShowDialog()

    End Sub

    Private Sub frmBatchview_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        DarkMode = GetSetting("TALNOREL_Diary.NP", "StartUp", "DarkMode", "False")

        Dim dclass As New LorraRia.DarkMode
        dclass.ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)
        dclass.DarkMode_DataGridView_Sub(DarkMode, DataGridViewEx1, BaseMiddleColor, BaseMiddleColor2)

        LoadSw = False
        Label1.Text = ""
        tsPosSet.SelectedIndex = 0
        TsLabel3.Text = ""
        ' Starts with no popup open.
        RowIdx = -1
        ColIdx = -1
        ' Reads the settings, including intColWidth, before the width block below uses them.
        BatchView_RegistrySub("Get")

        Label3.BackColor = BaseLightColor
        ' Label3 is the overlay shown in the middle of the form while EditAndDispSub rebuilds the
        ' grid. It is parented to the form so it can sit above the grid.
        Label3.Parent = Me
        Label3.Visible = False

        curYYMM = cmdYYMM

        Me.BackColor = BaseMiddleColor2

        'ツールバー背景色設定
        ToolStrip2.BackColor = BaseLightColor
        ' Centres ToolStrip2 horizontally using integer division.
        ToolStrip2.Left = (Me.Width - ToolStrip2.Width) \ 2

        ' Saved widths are applied only when the first one is positive. The default setting
        ' "0/0/0/0/0/0/0/0" therefore keeps the designer widths. Array slots 0 to 7 map to columns
        ' 1 to 8.
        If intColWidth(0) > 0 Then
            Dim IX As Integer
            For IX = 0 To 7
                DataGridViewEx1.Columns(IX + 1).Width = intColWidth(IX)
            Next
        End If

        ' Hides page columns beyond the page count. For example, tab2PageSu = 3 hides columns 4 to
        ' 8 and leaves the day column and columns 1 to 3. Column 1 is never hidden here.
        If tab2PageSu < 8 Then
            DataGridViewEx1.Columns(8).Visible = False
        End If
        If tab2PageSu < 7 Then
            DataGridViewEx1.Columns(7).Visible = False
        End If
        If tab2PageSu < 6 Then
            DataGridViewEx1.Columns(6).Visible = False
        End If
        If tab2PageSu < 5 Then
            DataGridViewEx1.Columns(5).Visible = False
        End If
        If tab2PageSu < 4 Then
            DataGridViewEx1.Columns(4).Visible = False
        End If
        If tab2PageSu < 3 Then
            DataGridViewEx1.Columns(3).Visible = False
        End If
        If tab2PageSu < 2 Then
            DataGridViewEx1.Columns(2).Visible = False
        End If

        ' The last visible page column takes up the remaining width; with tab2PageSu = 3 this is
        ' column 3.
        DataGridViewEx1.Columns(tab2PageSu).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        DataGridViewEx1.ShowCellToolTips = False

        Dim ColIX As Integer
        For ColIX = 0 To DataGridViewEx1.ColumnCount - 1
            DataGridViewEx1.Columns(ColIX).SortMode = DataGridViewColumnSortMode.NotSortable
        Next
        DataGridViewEx1.Columns(1).HeaderText = "トピックス／本文"

        ' Column 1 keeps the fixed header above. Column IX + 1 takes its name from
        ' tabName(pageOrder(IX) - 2); for example, column 2 uses pageOrder(1).
        For IX As Integer = 1 To tab2PageSu - 1
            DataGridViewEx1.Columns(IX + 1).HeaderText = tabName(pageOrder(IX) - 2)
        Next

        ' Selection colours match the normal colours, so selection cannot be seen. Hover and popup
        ' highlighting use the cell's Style.BackColor instead.
        DataGridViewEx1.DefaultCellStyle.SelectionBackColor = DataGridViewEx1.DefaultCellStyle.BackColor
        DataGridViewEx1.DefaultCellStyle.SelectionForeColor = DataGridViewEx1.DefaultCellStyle.ForeColor

    End Sub

    ''' <summary>
    ''' The grid is filled after the form is visible, so the Label3 overlay can show during the
    ''' first load.
    ''' </summary>
    Private Sub frmBatchView_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        EditAndDispSub()
        LoadSw = True
    End Sub

    ''' <summary>
    ''' Saves settings, disposes any open popup, then closes the first open form named frmHelp.
    ''' </summary>
    Private Sub frmBatchView_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        BatchView_RegistrySub("Save")

        If Not FmPopup Is Nothing Then
            FmPopup.Dispose()
            FmPopup = Nothing
        End If
        For Each frm As Form In Application.OpenForms
            If frm.Name = "frmHelp" Then
                frm.Close()
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Shows a hand cursor while the pointer is over the toolbar buttons.
    ''' </summary>
    Private Sub tsExit_MouseEnter(sender As Object, e As EventArgs) Handles tsExit.MouseEnter, TsNextY5.MouseEnter, TsNextY.MouseEnter, TsNextM.MouseEnter, TsBackM.MouseEnter, TsBackY.MouseEnter, TsBackY5.MouseEnter, tsHelp.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub tsExit_MouseLeave(sender As Object, e As EventArgs) Handles tsExit.MouseLeave, TsNextY5.MouseLeave, TsNextY.MouseLeave, TsNextM.MouseLeave, TsBackM.MouseLeave, TsBackY.MouseLeave, TsBackY5.MouseLeave, tsHelp.MouseLeave
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub ToolStrip1_ItemClicked(sender As System.Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked
        Select Case e.ClickedItem.Name
            Case "tsExit"
                Me.Close()
            Case "tsHelp"
                Dim HLP As New TRZR_Help.NX.frmHelp
                ' The help form opens modeless, owned by this form, at a fixed anchor in the help
                ' page.
                HLP.cmdLinkAddress = "Viewer.htm#0028"
                HLP.Show(Me)
        End Select
    End Sub

    Private Sub ToolStrip2_ItemClicked(sender As System.Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStrip2.ItemClicked
        Select Case e.ClickedItem.Name
            ' Codes passed to nextback_Sub: 1/2 move one month forward/back, 3/4 one year, 5/6
            ' five years, and 0 returns to the starting month.
            Case "TsNextM"
                nextback_Sub(1)
            Case "TsBackM"
                nextback_Sub(2)
            Case "TsNextY"
                nextback_Sub(3)
            Case "TsBackY"
                nextback_Sub(4)
            Case "TsNextY5"
                nextback_Sub(5)
            Case "TsBackY5"
                nextback_Sub(6)
            Case "TsToday"
                nextback_Sub(0)
        End Select
    End Sub

    Private Sub frmBatchView_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
             Handles Me.KeyDown
        ' Right/Left change the month, Up/Down change the year and Home returns to the starting
        ' month. SuppressKeyPress stops the key from being handled further as a key press.
        Select Case e.KeyCode
            Case Keys.Escape
                Me.Close()
            Case Keys.Right
                nextback_Sub(1)
                e.SuppressKeyPress = True
            Case Keys.Left
                nextback_Sub(2)
                e.SuppressKeyPress = True
            Case Keys.Up
                nextback_Sub(3)
                e.SuppressKeyPress = True
            Case Keys.Down
                nextback_Sub(4)
                e.SuppressKeyPress = True
            Case Keys.Home
                nextback_Sub(0)
                e.SuppressKeyPress = True
        End Select
    End Sub

    Private Sub tsYYYYMM_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tsYYYYMM.SelectedIndexChanged
        If LoadSw = False Then Exit Sub
        ' Setting tsYYYYMM.Text in code also raises this event. When the text already equals
        ' curYYMM, this check stops a second rebuild.
        If curYYMM = tsYYYYMM.Text Then Exit Sub
        curYYMM = tsYYYYMM.Text
        EditAndDispSub()
    End Sub

    Private Sub nextback_Sub(Index As Integer)

        ' Navigation is ignored while a popup is open, because the popup's date belongs to the
        ' month on screen.
        If ColIdx <> -1 Then Exit Sub

        Select Case Index
            Case 0
                ' 当日に戻る
                curYYMM = cmdYYMM
            Case 1
                ' NextM   [→]翌月
                curYYMM = CDate(curYYMM & "/01").AddMonths(1).ToString("yyyy/MM")
            Case 2
                ' BackM   [←]前月
                curYYMM = CDate(curYYMM & "/01").AddMonths(-1).ToString("yyyy/MM")
            Case 3
                ' NextY   [↑]翌年
                curYYMM = CDate(curYYMM & "/01").AddYears(1).ToString("yyyy/MM")
            Case 4
                ' BackY   [↓]前年
                curYYMM = CDate(curYYMM & "/01").AddYears(-1).ToString("yyyy/MM")
            Case 5
                ' NextY5  5年後
                curYYMM = CDate(curYYMM & "/01").AddYears(5).ToString("yyyy/MM")
            Case 6
                ' BackY5  5年前
                curYYMM = CDate(curYYMM & "/01").AddYears(-5).ToString("yyyy/MM")
        End Select

        ' Setting the combo text here raises SelectedIndexChanged, which returns at once because
        ' curYYMM already matches.
        tsYYYYMM.Text = curYYMM
        EditAndDispSub()

    End Sub

    Sub EditAndDispSub()
        ' Centres and shows the overlay. DoEvents lets it paint before the blocking fill below.
        Label3.Left = (Me.Width - Label3.Width) / 2
        Label3.Top = (Me.Height - Label3.Height) / 2
        Label3.BringToFront()
        Label3.Visible = True
        Application.DoEvents()

        ' CInt drops the leading zero, so "2024/03" becomes "2024年3月".
        Label1.Text = curYYMM.Substring(0, 4) & "年" & CInt(curYYMM.Substring(5, 2)).ToString("0") & "月"

        Dim IY As Integer
        Dim IM As Integer
        Dim FirstYear As Integer
        Dim LastYear As Integer

        ' Rebuilds the combo with 21 years × 12 months = 252 entries centred on the shown year.
        ' For example, 2024 gives 2014/01 to 2034/12.
        tsYYYYMM.Items.Clear()
        IY = CInt(curYYMM.Substring(0, 4))
        IM = CInt(curYYMM.Substring(5, 2))

        FirstYear = IY - 10
        LastYear = IY + 10

        For IY = FirstYear To LastYear
            For IM = 1 To 12
                tsYYYYMM.Items.Add(IY & "/" & IM.ToString("00"))
            Next
        Next

        tsYYYYMM.Text = curYYMM

        Cursor.Current = Cursors.WaitCursor

        DataGridViewEx1.Rows.Clear()
        ' Day count comes from the first of the next month minus one day. For example, "2024/02"
        ' becomes 2024/03/01 − 1 day = the 29th, giving 29 rows.
        DataGridViewEx1.RowCount = CDate(curYYMM & "/01").AddMonths(1).AddDays(-1).Day

        Dim R As Integer
        Dim wRecordDateKey As String
        For R = 0 To DataGridViewEx1.RowCount - 1
            wRecordDateKey = curYYMM & "/" & (R + 1).ToString("00")
            ' Label reads, for example, "5（火）". The weekday match below compares against "日" and
            ' "土", so it relies on Japanese weekday abbreviations; any other text falls to Case
            ' Else.
            DataGridViewEx1(0, R).Value = (R + 1) & "（" & CDate(wRecordDateKey).ToString("ddd") & "）"
            ' The full "yyyy/MM/dd" key is kept in Tag.
            DataGridViewEx1(0, R).Tag = wRecordDateKey
            Select Case CDate(wRecordDateKey).ToString("ddd")
                Case "日"
                    DataGridViewEx1(0, R).Style.ForeColor = Color.Red
                    DataGridViewEx1(0, R).Style.Font = DayFontBold
                Case "土"
                    DataGridViewEx1(0, R).Style.ForeColor = IIf(DarkMode, Color.Aqua, Color.Blue)
                    DataGridViewEx1(0, R).Style.Font = DayFontBold
                Case Else
                    DataGridViewEx1(0, R).Style.ForeColor = DataGridViewEx1.DefaultCellStyle.ForeColor
                    DataGridViewEx1(0, R).Style.Font = DayFontRegular
            End Select
        Next

        ' Second pass loads each day's data. Returned slots 0 to tab2PageSu - 1 go to columns 1 to
        ' tab2PageSu. The array from the function replaces the one declared on the line above.
        For R = 0 To DataGridViewEx1.RowCount - 1
            wRecordDateKey = curYYMM & "/" & (R + 1).ToString("00")
            Dim diaryDispData(7) As String
            diaryDispData = DiaryReadAndDispForBatchFunc(wRecordDateKey, multiViewCrLf)
            For IY = 0 To tab2PageSu - 1
                DataGridViewEx1(IY + 1, R).Value = diaryDispData(IY)
            Next
        Next

        LastDay = DataGridViewEx1.RowCount
        DataGridViewEx1.ClearSelection()

        ' tsPosSet index 0 scrolls to day 1; any other index scrolls to the last day.
        DataGridViewEx1.FirstDisplayedScrollingRowIndex = IIf(tsPosSet.SelectedIndex = 0, 0, DataGridViewEx1.RowCount - 1)
        DataGridViewEx1.Focus()

        Cursor.Current = Cursors.Default

        Label3.Visible = False

    End Sub

    ''' <summary>
    ''' Acts only on "Get" (load settings) or "Save" (store settings); any other value does nothing.
    ''' </summary>
    Private Sub BatchView_RegistrySub(ByRef Syori As String)
        Select Case Syori
            Case "Get" 'レジストリアクセス
                ' 自レジストリから設定内容を読み込む
                Dim wState As Integer
                ' Position and size are restored only for a normal window state (0). The saved
                ' state is applied last, after the bounds are set.
                wState = GetSetting("TALNOREL_Diary.NP", "BatchView", "wState", CStr(CInt(WindowState)))
                If wState = 0 Then
                    Me.Left = GetSetting("TALNOREL_Diary.NP", "BatchView", "LeftPos", CStr(Me.Left))
                    Me.Top = GetSetting("TALNOREL_Diary.NP", "BatchView", "TopPos", CStr(Me.Top))
                    Me.Width = GetSetting("TALNOREL_Diary.NP", "BatchView", "Width", CStr(Me.Width))
                    Me.Height = GetSetting("TALNOREL_Diary.NP", "BatchView", "Height", CStr(Me.Height))
                End If

                Dim coldata As String
                ' Widths are stored as eight slash-separated numbers. Fewer than eight parts would
                ' make rtn(X) fail.
                coldata = GetSetting("TALNOREL_Diary.NP", "BatchView", "ColWidth", "0/0/0/0/0/0/0/0")
                Dim rtn As String()
                rtn = Split(coldata, "/")
                Dim X As Integer
                For X = 0 To 7
                    intColWidth(X) = CInt(rtn(X))
                Next X
                WindowState = wState

            Case "Save"
                ' 自レジストリに設定内容を保存する
                If WindowState <> FormWindowState.Minimized Then
                    SaveSetting("TALNOREL_Diary.NP", "BatchView", "wState", CStr(CInt(WindowState)))
                    SaveSetting("TALNOREL_Diary.NP", "BatchView", "LeftPos", CStr(Me.Left))
                    SaveSetting("TALNOREL_Diary.NP", "BatchView", "TopPos", CStr(Me.Top))
                    SaveSetting("TALNOREL_Diary.NP", "BatchView", "Width", CStr(Me.Width))
                    SaveSetting("TALNOREL_Diary.NP", "BatchView", "Height", CStr(Me.Height))
                End If
                Dim coldata As String
                ' Builds the string in the same column 1 to 8 order that "Get" reads.
                coldata = DataGridViewEx1.Columns(1).Width
                coldata += "/" & DataGridViewEx1.Columns(2).Width
                coldata += "/" & DataGridViewEx1.Columns(3).Width
                coldata += "/" & DataGridViewEx1.Columns(4).Width
                coldata += "/" & DataGridViewEx1.Columns(5).Width
                coldata += "/" & DataGridViewEx1.Columns(6).Width
                coldata += "/" & DataGridViewEx1.Columns(7).Width
                coldata += "/" & DataGridViewEx1.Columns(8).Width
                SaveSetting("TALNOREL_Diary.NP", "BatchView", "ColWidth", coldata)
        End Select
    End Sub

    Private Sub DataGridViewEx1_CellMouseMove(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridViewEx1.CellMouseMove

        ' Skips the header row and the day column. The popup's own cell already has its highlight,
        ' so hovering it changes nothing.
        If LoadSw = False Then Exit Sub
        If e.RowIndex < 0 Then Exit Sub
        If e.ColumnIndex <= 0 Then Exit Sub

        If ColIdx = -1 OrElse ColIdx <> e.ColumnIndex OrElse RowIdx <> e.RowIndex Then
            DataGridViewEx1(e.ColumnIndex, e.RowIndex).Style.BackColor = IIf(DarkMode, Color.DarkSlateGray, Color.Azure)
            TsLabel3.Text = "クリックするとポップアップビューアが開きます"
        End If

    End Sub

    Private Sub DataGridViewEx1_CellMouseLeave(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridViewEx1.CellMouseLeave

        If e.RowIndex < 0 Then Exit Sub
        If e.ColumnIndex <= 0 Then Exit Sub

        ' Clears the hover highlight and status text, except on the popup's cell, which stays
        ' highlighted.
        If ColIdx = -1 OrElse ColIdx <> e.ColumnIndex OrElse RowIdx <> e.RowIndex Then
            DataGridViewEx1(e.ColumnIndex, e.RowIndex).Style.BackColor = DataGridViewEx1.DefaultCellStyle.BackColor
            TsLabel3.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' Left-click works like a toggle. With no popup, it opens one for the cell and disables both
    ''' toolbars. Clicking the same cell closes it. Clicking a different cell moves the highlight
    ''' and retargets the popup through ReShow.
    ''' </summary>
    Private Sub DataGridViewEx1_MouseClick(sender As Object, e As MouseEventArgs) Handles DataGridViewEx1.MouseClick
        ' カレントセルを退避
        If e.Button <> MouseButtons.Left Then Exit Sub
        Dim hInfo As DataGridView.HitTestInfo = DataGridViewEx1.HitTest(e.X, e.Y)

        If hInfo.Type = DataGridViewHitTestType.Cell Then
            If hInfo.ColumnIndex > 0 Then
                Dim selDate As String = curYYMM & "/" & (hInfo.RowIndex + 1).ToString("00")
                If ColIdx = -1 Then
                    ColIdx = hInfo.ColumnIndex
                    RowIdx = hInfo.RowIndex
                    FmPopup = New LordaDor.NX.FrmPopup()
                    FmPopup.argKubun = 5
                    FmPopup.argDate = selDate
                    ' Page index is the column minus one, so column 1 is page 0.
                    FmPopup.argPage = hInfo.ColumnIndex - 1
                    AddHandler FmPopup.FormClosed, AddressOf FmPopup_FormClosed
                    FmPopup.Show(Me)
                    ToolStrip1.Enabled = False
                    ToolStrip2.Enabled = False
                Else
                    If ColIdx = hInfo.ColumnIndex AndAlso RowIdx = hInfo.RowIndex Then
                        ' The handler is detached first so FmPopup_FormClosed does not repeat this
                        ' cleanup for this disposal. Because ColIdx becomes -1, the next
                        ' mouse-leave clears the cell's highlight.
                        RemoveHandler FmPopup.FormClosed, AddressOf FmPopup_FormClosed
                        FmPopup.Dispose()
                        FmPopup = Nothing
                        ColIdx = -1
                        RowIdx = -1
                        ToolStrip1.Enabled = True
                        ToolStrip2.Enabled = True
                    Else
                        ' Clears the previous cell's highlight before switching ColIdx and RowIdx
                        ' to the new cell.
                        DataGridViewEx1(ColIdx, RowIdx).Style.BackColor = DataGridViewEx1.DefaultCellStyle.BackColor
                        ColIdx = hInfo.ColumnIndex
                        RowIdx = hInfo.RowIndex
                        DataGridViewEx1(ColIdx, RowIdx).Style.BackColor = IIf(DarkMode, Color.DarkSlateGray, Color.Azure)
                        FmPopup.argDate = selDate
                        FmPopup.argPage = hInfo.ColumnIndex - 1
                        FmPopup.ReShow()
                        FmPopup.BringToFront()
                    End If
                End If
            End If
            DataGridViewEx1.ClearSelection()

        End If

    End Sub
    ''' <summary>
    ''' Runs when the popup closes itself. It needs ColIdx and RowIdx to reset the cell colour, so
    ''' it does that before clearing them. It then frees the popup and turns the toolbars back on.
    ''' </summary>
    Private Sub FmPopup_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs)
        DataGridViewEx1(ColIdx, RowIdx).Style.BackColor = DataGridViewEx1.DefaultCellStyle.BackColor
        FmPopup.Dispose()
        FmPopup = Nothing
        ColIdx = -1
        RowIdx = -1
        ToolStrip1.Enabled = True
        ToolStrip2.Enabled = True
    End Sub

    ''' <summary>
    ''' Shows the item's ToolTipText late-bound as a balloon on ToolStrip1 itself. The strip's own
    ''' item tooltips stay off until ToolStrip1_MouseMove finds the pointer away from the exit and
    ''' help buttons.
    ''' </summary>
    Private Sub ToolStrip1_MouseEnter(sender As Object, e As EventArgs) Handles tsExit.MouseEnter, tsYYYYMM.MouseEnter, tsPosSet.MouseEnter, tsHelp.MouseEnter
        ' ツールチップの表示時間を設定
        ' 5000ミリ秒=5秒
        ToolStrip1.ShowItemToolTips = False
        ToolTip1.AutoPopDelay = 5000
        ToolTip1.IsBalloon = True
        ToolTip1.SetToolTip(ToolStrip1, sender.tooltiptext)
    End Sub
    Private Sub ToolStrip1_MouseMove(sender As Object, e As MouseEventArgs) Handles ToolStrip1.MouseMove
        If ToolStrip1.GetItemAt(e.Location) IsNot tsExit AndAlso ToolStrip1.GetItemAt(e.Location) IsNot tsHelp Then
            ToolTip1.SetToolTip(ToolStrip1, "")
            ToolStrip1.ShowItemToolTips = True
        End If
    End Sub
    ''' <summary>
    ''' Same balloon approach for ToolStrip2. Its item tooltips come back on when the pointer is not
    ''' over a ToolStripButton.
    ''' </summary>
    Private Sub ToolStrip2_MouseEnter(sender As Object, e As EventArgs) Handles TsNextY5.MouseEnter, TsNextY.MouseEnter, TsNextM.MouseEnter, TsToday.MouseEnter, TsBackM.MouseEnter, TsBackY.MouseEnter, TsBackY5.MouseEnter
        ' ツールチップの表示時間を設定
        ' 5000ミリ秒=5秒
        ToolTip2.AutoPopDelay = 5000
        ToolTip2.IsBalloon = True
        ToolStrip2.ShowItemToolTips = False
        ToolTip2.SetToolTip(ToolStrip2, sender.tooltiptext)
    End Sub
    Private Sub ToolStrip2_MouseMove(sender As Object, e As MouseEventArgs) Handles ToolStrip2.MouseMove
        If Not TypeOf ToolStrip2.GetItemAt(e.Location) Is ToolStripButton Then
            ToolTip2.SetToolTip(ToolStrip2, "")
            ToolStrip2.ShowItemToolTips = True
        End If
    End Sub

    Private Sub ToolTip1_Popup(sender As System.Object, e As System.Windows.Forms.PopupEventArgs) Handles ToolTip1.Popup
        ' ツールチップに設定するフォントを指定してツールチップのサイズを決定
        Using font As Font = New Font("メイリオ", 10)
            ' Sizes the tooltip by measuring its text in 10-point メイリオ.
            e.ToolTipSize = TextRenderer.MeasureText(ToolTip1.GetToolTip(e.AssociatedControl), font)
        End Using
    End Sub
    Private Sub ToolTip2_Popup(sender As Object, e As PopupEventArgs) Handles ToolTip2.Popup
        ' ToolTip2 always pops up at a fixed 500×50 size.
        e.ToolTipSize = New Size(500, 50)
    End Sub
End Class
End Namespace
