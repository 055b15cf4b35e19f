' Shows a dialog with a grid of weather records for three months side by side: either three
' consecutive months or the same month in three consecutive years. The rightmost month is held in
' Togetsu, and navigation buttons and keys rebuild it. InitAndDispSub then runs
' DataGridViewInitSub to lay out the grid and WeatherDispSub to fill it. WeatherDispSub reads one
' fixed-length record per day from cWeatherFile into cell values and Tags. CellPainting turns
' those Tags into weather icons and comment text, and it draws the borders so that each day's four
' rows look like one block. Hovering a weekday cell of a day that has diary files highlights it,
' and clicking opens a popup viewer.
Imports System.ComponentModel
Namespace CyvoNo.NX

''' <summary>
''' The grid has 126 rows: rows 0 and 1 are headers, then each day uses four rows starting at
''' 2+(day-1)*4 for weather, temperature, wind and low/high/comment. It has 23 columns: column 0
''' holds the day and column 1 the row label. Each month then uses seven columns from 2, 9 and 16: a
''' weekday column followed by six time slots.
''' </summary>
Public Class frmList
    ''' <summary>
    ''' Set True only at the end of Shown. Resize, mouse-hover and custom painting logic do nothing
    ''' until the first fill has finished.
    ''' </summary>
    Dim loadSw As Boolean = False
    ''' <summary>
    ''' The date passed to the constructor. Load and the Today action use it as "today" instead of
    ''' the system clock.
    ''' </summary>
    Dim cmdToday As Date
    ''' <summary>
    ''' "year/month" text of the rightmost month block, rebuilt from the two NumericUpDown boxes
    ''' before every redisplay.
    ''' </summary>
    Dim Togetsu As String
    ''' <summary>
    ''' "yyyy/MM" for the three month blocks, left to right. HizukeCompFunc uses them to turn a grid
    ''' cell back into a date.
    ''' </summary>
    Dim yyyymm(2) As String
    ''' <summary>
    ''' Back colour of the hovered day block before it was highlighted white. An empty Color means
    ''' no block is highlighted, and the leave and click handlers test for that.
    ''' </summary>
    Dim BgColorSave As Color

    ''' <summary>
    ''' The constructor shows the form itself: creating an instance opens the modal dialog, and New
    ''' returns only after it closes.
    ''' </summary>
    Sub New(DateLink As Date)
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        cmdToday = DateLink
        ' These setup calls run before ShowDialog, so their results are in place when Load fires.
        RegistryGetSub()
        CommonSub(Me)
        DataImportsub()
        ' ShowDialog raises Load and Shown here, after cmdToday has been assigned, which Load
        ' relies on.
        ShowDialog()
    End Sub

    Private Sub frmList_Load(sender As Object, eventArgs As System.EventArgs) Handles Me.Load

        ' Dark mode is re-read from the registry on every load and drives the colour choices in
        ' the grid setup and painting code.
        DarkMode = CBool(GetSetting("TALNOREL_Diary.NP", "StartUp", "DarkMode", "False"))
        Dim clsDarkMode As New LorraRia.DarkMode()
        clsDarkMode.ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)
        clsDarkMode.DarkMode_DataGridView_Sub(DarkMode, DataGridView1, BaseMiddleColor, BaseMiddleColor2)

        ' Publishes this instance through the module-level fmList reference.
        fmList = Me    '自画面を示すオブジェクトをモジュールへ指定

        NumericUpDown1.Text = cmdToday.Year
        NumericUpDown2.Text = cmdToday.Month
        ' Togetsu starts as the month of the date passed in, so the first display ends with that
        ' month.
        Togetsu = NumericUpDown1.Text & "/" & NumericUpDown2.Text

        ' Restores the window bounds saved by Closing. The current values are the defaults when no
        ' setting exists yet.
        Me.Left = CInt(GetSetting("TALNOREL_Diary.NP", "cWeather1", "LeftPos", CStr(Me.Left)))
        Me.Top = CInt(GetSetting("TALNOREL_Diary.NP", "cWeather1", "TopPos", CStr(Me.Top)))
        Me.Height = CInt(GetSetting("TALNOREL_Diary.NP", "cWeather1", "Height", CStr(Me.Height)))
        Me.Width = CInt(GetSetting("TALNOREL_Diary.NP", "cWeather1", "Width", CStr(Me.Width)))
    End Sub

    Private Sub frmList_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' The grid is filled in Shown rather than Load. DataGridViewInitSub also sets the grid
        ' width, which the centring below needs.
        Call InitAndDispSub()

        ' Centres the grid horizontally when the client area is wider than the grid (about 1120
        ' pixels after DataGridViewInitSub). Otherwise it pins the grid 4 pixels from the left.
        If Me.ClientRectangle.Width > DataGridView1.Width Then
            DataGridView1.Left = CInt((Me.ClientRectangle.Width - DataGridView1.Width) / 2)
        Else
            DataGridView1.Left = 4
        End If

        ' Starts with an empty Color so that a click before any hover opens nothing.
        BgColorSave = New Color
        ' sPosition chooses the first visible row: 0 is the first day, 1 is today's day block and
        ' 2 is the last row.
        Select Case sPosition
            Case 0
                DataGridView1.FirstDisplayedScrollingRowIndex = 2

            Case 1
                ' Each day takes four rows after two header rows, so on the 10th this scrolls to
                ' row (10-1)*4+2 = 38.
                DataGridView1.FirstDisplayedScrollingRowIndex = ((Now.Day - 1) * 4) + 2

            Case 2
                DataGridView1.FirstDisplayedScrollingRowIndex = DataGridView1.RowCount - 1

        End Select
        ' Enables the handlers gated on loadSw only now that the grid exists and is filled.
        loadSw = True
    End Sub

    Public Sub frmList_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        Dim clsGradation As New LorraRia.Gradation()
        clsGradation.ControlGradation(Me, e.Graphics, BaseMiddleColor, SystemColors.Control, SystemColors.Control, 3)

    End Sub

    Private Sub frmList_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' Before Shown finishes, the grid width is not final, so centring is skipped.
        If loadSw = True Then
            If Me.ClientRectangle.Width > DataGridView1.Width Then
                DataGridView1.Left = CInt((Me.ClientRectangle.Width - DataGridView1.Width) / 2)
            Else
                DataGridView1.Left = 4
            End If
        End If
    End Sub

    Private Sub frmList_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
        ' Bounds are saved only in the Normal state, so minimised or maximised sizes are never
        ' written back as the restore size.
        If Me.WindowState = FormWindowState.Normal Then
            SaveSetting("TALNOREL_Diary.NP", "cWeather1", "LeftPos", CStr(Me.Left))
            SaveSetting("TALNOREL_Diary.NP", "cWeather1", "TopPos", CStr(Me.Top))
            SaveSetting("TALNOREL_Diary.NP", "cWeather1", "Height", CStr(Me.Height))
            SaveSetting("TALNOREL_Diary.NP", "cWeather1", "Width", CStr(Me.Width))
        End If

        ' The month/year display mode is saved on every close, whatever the window state.
        SaveSetting("TALNOREL_Diary.NP", "cWeather1", "NenTukiSw", CStr(YearMonthSwitch))

        Dim frmc As Form
        ' Closes the first open help window, if any, so it does not outlive this dialog.
        For Each frmc In Application.OpenForms
            If frmc.Name = "frmHelp" Then
                frmc.Close()
                Exit For
            End If
        Next

    End Sub

    Private Sub DataGridView1_CellMouseEnter(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellMouseEnter
        If loadSw Then
            ' Hover highlighting is active only while the module setting Popup1 is nonzero.
            If Popup1 <> 0 Then
                ' Only the weekday columns (2, 9, 16) of day rows react, because those columns
                ' identify one day of one month block.
                If e.RowIndex > 1 AndAlso (e.ColumnIndex = 2 Or e.ColumnIndex = 9 Or e.ColumnIndex = 16) Then

                    ' Converts the hovered cell to a date string of the form yyyy/MM/dd for the
                    ' matching month block.
                    Dim para As String = HizukeCompFunc(e.ColumnIndex, e.RowIndex)

                    If DiaryDataCheck(para) Then
                        DataGridView1.Cursor = Cursors.Hand

                        BgColorSave = DataGridView1(e.ColumnIndex, e.RowIndex).Style.BackColor
                        ' j is the row's offset inside its day block. For example, row 11 gives
                        ' (11-2) Mod 4 = 1, so the loop whitens rows 10 to 13, the whole block of
                        ' day 3.
                        Dim j As Integer = (e.RowIndex - 2) Mod 4
                        For i As Integer = 0 To 3
                            DataGridView1(e.ColumnIndex, e.RowIndex - j + i).Style.BackColor = Color.White
                            DataGridView1(e.ColumnIndex, e.RowIndex - j + i).ToolTipText = "クリックするとポップアップビューアが開きます"
                        Next
                    Else
                        DataGridView1.Cursor = Cursors.Default
                        ToolTip1.SetToolTip(DataGridView1, ChrW(12288))
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub DataGridView1_CellMouseLeave(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellMouseLeave
        If loadSw Then
            If Popup1 <> 0 Then
                ' Restores colours only if Enter actually highlighted a block.
                If BgColorSave <> Nothing Then
                    DataGridView1.Cursor = Cursors.Default
                    ToolTip1.SetToolTip(DataGridView1, "")

                    ' The leave event comes from the same cell that was entered, so the same
                    ' offset arithmetic finds the same four rows.
                    Dim j As Integer = (e.RowIndex - 2) Mod 4
                    For i As Integer = 0 To 3
                        DataGridView1(e.ColumnIndex, e.RowIndex - j + i).Style.BackColor = BgColorSave
                    Next

                    ' Clearing the saved colour marks that no block is highlighted, which also
                    ' disables the click popup.
                    BgColorSave = Nothing
                End If
            End If
        End If
    End Sub

    Private Sub DataGridView1_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseClick
        If (e.Button And MouseButtons.Left) = MouseButtons.Left Then
            ' A popup opens only for a highlighted block, meaning the hovered day has a diary
            ' file.
            If BgColorSave <> Nothing Then
                Dim p As LordaDor.NX.FrmPopup = New LordaDor.NX.FrmPopup()
                p.argKubun = 2
                p.argDate = HizukeCompFunc(e.ColumnIndex, e.RowIndex)
                p.argPage = 0
                p.ShowDialog(Me)
                p.Dispose()
            End If
        End If
    End Sub

    Private Sub ToolStrip1_MouseEnter(sender As Object, e As EventArgs) Handles tsDown.MouseEnter, _
                                                                                tsHelp.MouseEnter, _
                                                                                tsJump.MouseEnter, _
                                                                                tsDispM3.MouseEnter, _
                                                                                tsDispY3.MouseEnter, _
                                                                                tsToday.MouseEnter, _
                                                                                tsTool.MouseEnter, _
                                                                                tsBackM.MouseEnter, _
                                                                                tsBackY.MouseEnter, _
                                                                                tsExit.MouseEnter, _
                                                                                tsNextM.MouseEnter, _
                                                                                tsNextY.MouseEnter, _
                                                                                tsUp.MouseEnter
        ' Shows a hand cursor over toolbar buttons; the paired MouseLeave handler restores the
        ' default.
        Me.Cursor = Cursors.Hand
    End Sub
    Private Sub ToolStrip1_MouseLeave(sender As Object, e As EventArgs) Handles tsDown.MouseLeave, _
                                                                                tsHelp.MouseLeave, _
                                                                                tsJump.MouseLeave, _
                                                                                tsDispM3.MouseLeave, _
                                                                                tsDispY3.MouseLeave, _
                                                                                tsToday.MouseLeave, _
                                                                                tsTool.MouseLeave, _
                                                                                tsBackM.MouseLeave, _
                                                                                tsBackY.MouseLeave, _
                                                                                tsExit.MouseLeave, _
                                                                                tsNextM.MouseLeave, _
                                                                                tsNextY.MouseLeave, _
                                                                                tsUp.MouseLeave
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub ToolStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked
        ' Toolbar actions are dispatched by item name, so renaming an item in the designer
        ' silently disables its case.
        Select Case e.ClickedItem.Name
            Case "tsExit" : Me.Close()
            Case "tsDispM3" : goNenTukiSub(0)
            Case "tsDispY3" : goNenTukiSub(1)
            Case "tsJump" : goJumpSub()
            Case "tsBackM" : goZengetsuSub()
            Case "tsNextM" : goYokugetsuSub()
            Case "tsBackY" : goZennenSub()
            Case "tsNextY" : goYokunenSub()
            Case "tsToday" : goTodaySub()
            ' Rows 0 and 1 are frozen headers, so row 2 is the first scrollable row; tsDown jumps
            ' to the final row.
            Case "tsUp" : DataGridView1.FirstDisplayedScrollingRowIndex = 2 : DataGridView1.Focus()
            Case "tsDown" : DataGridView1.FirstDisplayedScrollingRowIndex = DataGridView1.RowCount - 1 : DataGridView1.Focus()
            Case "TsExport" : TsExport.Checked = True
                Dim f6 As frmExport = New frmExport()
                f6.Dispose()
                TsExport.Checked = False

            Case "tsTool" : tsTool.Checked = True
                ' The check mark stays on while the modal tool window is open and is cleared after
                ' it closes.
                Dim f1 As frmTool = New frmTool()
                f1.ShowDialog()
                f1.Dispose()
                tsTool.Checked = False

            ' Help opens modeless with this form as owner; Closing looks it up by name to shut it.
            Case "tsHelp" : Dim f2 As TRZR_Help.NX.frmHelp = New TRZR_Help.NX.frmHelp()
                f2.cmdLinkAddress = "Viewer.htm#2100"
                f2.Show(Me)
        End Select
    End Sub

    Private Sub frmList_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        ' The arrow keys step by month (Left/Right) or year (Up/Down), and Home returns to the
        ' constructor's date.
        Select Case (e.KeyCode)
            Case Keys.Escape : Me.Close()
            Case Keys.Right : goYokugetsuSub() : e.SuppressKeyPress = True 'ビープ音停止
            Case Keys.Left : goZengetsuSub() : e.SuppressKeyPress = True
            Case Keys.Up : goYokunenSub() : e.SuppressKeyPress = True
            Case Keys.Down : goZennenSub() : e.SuppressKeyPress = True
            Case Keys.Home : goTodaySub() : e.SuppressKeyPress = True
        End Select
    End Sub
    Private Sub goNenTukiSub(para As Integer)
        ' 0 selects three consecutive months and any other value selects the same month in three
        ' consecutive years. The current Togetsu is kept.
        YearMonthSwitch = CShort(para)
        Call InitAndDispSub()
    End Sub

    Private Sub goJumpSub()
        ' Uses whatever year and month are typed in the boxes as the new rightmost month.
        Togetsu = NumericUpDown1.Text & "/" & NumericUpDown2.Text
        InitAndDispSub()
    End Sub
    Private Sub goYokugetsuSub()
        ' Any forward step is refused once the year box is at its Maximum, so the year never goes
        ' past the box's range.
        If NumericUpDown1.Text >= NumericUpDown1.Maximum Then Exit Sub

        ' Month 12 rolls over to month 1 of the next year; other months just add one.
        If NumericUpDown2.Text < 12 Then
            NumericUpDown2.Text += 1
        Else
            NumericUpDown1.Text += 1
            NumericUpDown2.Text = 1
        End If
        Togetsu = NumericUpDown1.Text & "/" & NumericUpDown2.Text
        InitAndDispSub()
    End Sub

    Private Sub goZengetsuSub()
        ' Mirror of the forward step: it is refused at the year box's Minimum, and month 1 rolls
        ' back to month 12 of the previous year.
        If NumericUpDown1.Text <= NumericUpDown1.Minimum Then Exit Sub

        If NumericUpDown2.Text > 1 Then
            NumericUpDown2.Text -= 1
        Else
            NumericUpDown1.Text -= 1
            NumericUpDown2.Text = 12
        End If
        Togetsu = NumericUpDown1.Text & "/" & NumericUpDown2.Text
        InitAndDispSub()
    End Sub
    ''' <summary>
    ''' The year step keeps the month and only moves the year box, within the same Maximum limit.
    ''' </summary>
    Private Sub goYokunenSub()
        If NumericUpDown1.Text >= NumericUpDown1.Maximum Then Exit Sub

        NumericUpDown1.Text += 1
        Togetsu = NumericUpDown1.Text & "/" & NumericUpDown2.Text
        InitAndDispSub()
    End Sub

    Private Sub goZennenSub()
        If NumericUpDown1.Text <= NumericUpDown1.Minimum Then Exit Sub

        NumericUpDown1.Text -= 1
        Togetsu = NumericUpDown1.Text & "/" & NumericUpDown2.Text
        InitAndDispSub()
    End Sub
    Private Sub goTodaySub()
        ' Resets both boxes to the constructor's date, not the system date.
        NumericUpDown1.Text = cmdToday.Year
        NumericUpDown2.Text = cmdToday.Month
        Togetsu = NumericUpDown1.Text & "/" & NumericUpDown2.Text
        InitAndDispSub()
    End Sub
    Private Sub InitAndDispSub()
        ' A full rebuild: layout first, then data. This shared path runs after every navigation
        ' action and mode switch.
        Cursor.Current = Cursors.WaitCursor
        DataGridViewInitSub()
        WeatherDispSub()
        Cursor.Current = Cursors.Default
        DataGridView1.Visible = True
        DataGridView1.ClearSelection()
        DataGridView1.Focus()
    End Sub

    Public Sub DataGridViewInitSub()
        ' 31 days times 4 rows plus 2 header rows gives 126 rows, and 3 blocks of 8 columns minus
        ' 1 gives 23 columns. Every month uses the 31-day layout, and days that do not exist stay
        ' blank.
        DataGridView1.RowCount = 31 * 4 + 2
        DataGridView1.ColumnCount = 3 * 8 - 1
        DataGridView1.RowHeadersVisible = False
        DataGridView1.ColumnHeadersVisible = False
        DataGridView1.AllowUserToResizeColumns = False
        DataGridView1.AllowUserToResizeRows = False
        DataGridView1.ReadOnly = True
        ' Freezing column 1 and row 1 keeps columns 0 to 1 and rows 0 to 1 fixed while scrolling.
        DataGridView1.Columns(1).Frozen = True
        DataGridView1.Rows(1).Frozen = True
        DataGridView1.ShowCellToolTips = True

        Dim wid As Integer
        ' Widths are 30+80 for the two label columns, then 30+6*50 = 330 for each month block,
        ' 1100 in total.
        DataGridView1.Columns(0).Width = 30
        DataGridView1.Columns(1).Width = 80
        DataGridView1.Columns(2).Width = 30
        For i As Integer = 3 To 8
            DataGridView1.Columns(i).Width = 50
        Next
        DataGridView1.Columns(9).Width = 30
        For i As Integer = 10 To 15
            DataGridView1.Columns(i).Width = 50
        Next
        DataGridView1.Columns(16).Width = 30
        For i As Integer = 17 To 22
            DataGridView1.Columns(i).Width = 50
        Next

        DataGridView1.Rows(0).Height = 20
        DataGridView1.Rows(1).Height = 17
        ' Each day block is 32+17+17+17 = 83 pixels tall, with the taller first row holding the
        ' weather icon.
        For i As Integer = 2 To DataGridView1.RowCount - 1 Step 4
            DataGridView1.Rows(i).Height = 32
            DataGridView1.Rows(i + 1).Height = 17
            DataGridView1.Rows(i + 2).Height = 17
            DataGridView1.Rows(i + 3).Height = 17
        Next

        ' Row 0 gets a larger font for the month captions, column 0 in each block's second row
        ' gets Arial 12 for the day number, and the wind rows of the time columns get a smaller
        ' font.
        DataGridView1.Rows(0).DefaultCellStyle.Font = New Font("Arial", 10)
        For i As Integer = 3 To DataGridView1.RowCount - 1 Step 4
            DataGridView1.Item(0, i).Style.Font = New Font("Arial", 12)
        Next
        For i As Integer = 4 To DataGridView1.RowCount - 1 Step 4
            For j As Integer = 3 To 8
                DataGridView1.Item(j, i).Style.Font = New Font("MS UI Gothic", 9)
            Next
            For j As Integer = 10 To 15
                DataGridView1.Item(j, i).Style.Font = New Font("MS UI Gothic", 9)
            Next
            For j As Integer = 17 To 22
                DataGridView1.Item(j, i).Style.Font = New Font("MS UI Gothic", 9)
            Next
        Next
        ' The grid width is the sum of the column widths plus 20, here 1120. Shown and Resize
        ' centre the grid using this value.
        wid = 0
        For i As Integer = 0 To DataGridView1.ColumnCount - 1
            wid += DataGridView1.Columns(i).Width
        Next
        DataGridView1.Width = wid + 20

        For j As Integer = 0 To DataGridView1.ColumnCount - 1
            ' Header rows and weekday columns use the light base colour normally and the middle
            ' colour in dark mode.
            DataGridView1(j, 0).Style.BackColor = CType(IIf(DarkMode = False, BaseLightColor, BaseMiddleColor), Color)
            DataGridView1(j, 1).Style.BackColor = CType(IIf(DarkMode = False, BaseLightColor, BaseMiddleColor), Color)
        Next
        For i As Integer = 2 To DataGridView1.RowCount - 1
            DataGridView1(2, i).Style.BackColor = CType(IIf(DarkMode = False, BaseLightColor, BaseMiddleColor), Color)
            DataGridView1(9, i).Style.BackColor = CType(IIf(DarkMode = False, BaseLightColor, BaseMiddleColor), Color)
            DataGridView1(16, i).Style.BackColor = CType(IIf(DarkMode = False, BaseLightColor, BaseMiddleColor), Color)
        Next

        ' Rows 5, 9, … are the low/high rows, and columns 3 and 4 of each block hold the low and
        ' high temperature. Their colour is the same in both modes.
        For i As Integer = 5 To DataGridView1.RowCount - 1 Step 4
            DataGridView1(3, i).Style.BackColor = BaseLightColor
            DataGridView1(4, i).Style.BackColor = BaseLightColor
            DataGridView1(10, i).Style.BackColor = BaseLightColor
            DataGridView1(11, i).Style.BackColor = BaseLightColor
            DataGridView1(17, i).Style.BackColor = BaseLightColor
            DataGridView1(18, i).Style.BackColor = BaseLightColor
        Next

        DataGridView1.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        ' Columns 5 and 6 of row 0 are right- and left-aligned so the year and the "/ M" text meet
        ' in the middle and read as one caption.
        DataGridView1.Item(5, 0).Style.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView1.Item(6, 0).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridView1.Item(12, 0).Style.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView1.Item(13, 0).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridView1.Item(19, 0).Style.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView1.Item(20, 0).Style.Alignment = DataGridViewContentAlignment.MiddleLeft

    End Sub

    Public Sub WeatherDispSub()
        Dim wkday As String
        ' DateAdd interval: "m" shifts the blocks by months and "yyyy" by years. The toolbar
        ' checks mirror the mode.
        If YearMonthSwitch = 0 Then   '0:月表示
            wkday = "m"
            tsDispM3.Checked = True
            tsDispY3.Checked = False
        Else
            wkday = "yyyy"
            tsDispM3.Checked = False
            tsDispY3.Checked = True
        End If
        ' For example, month mode with Togetsu at month 5 gives months 3, 4 and 5 of the same
        ' year. Year mode gives month 5 of the two previous years and of the current year.
        yyyymm(0) = DateAdd(wkday, -2, CDate(Togetsu & "/01")).ToString("yyyy/MM")
        yyyymm(1) = DateAdd(wkday, -1, CDate(Togetsu & "/01")).ToString("yyyy/MM")
        yyyymm(2) = CDate(Togetsu & "/01").ToString("yyyy/MM")

        Dim nn As Integer
        ' Values and Tags are both cleared. Tags drive the icon and comment painting, so stale
        ' Tags would leave icons from the previous display.
        For i As Integer = 0 To DataGridView1.ColumnCount - 1
            For j As Integer = 0 To DataGridView1.RowCount - 1
                DataGridView1.Item(i, j).Value = ""
                DataGridView1.Item(i, j).Tag = ""
            Next
        Next
        DataGridView1.Item(0, 1).Value = "日"
        DataGridView1.Item(1, 1).Value = "項目"
        For i As Integer = 2 To 16 Step 7
            DataGridView1.Item(i, 1).Value = "曜"
            DataGridView1.Item(i + 1, 1).Value = "6時"
            DataGridView1.Item(i + 2, 1).Value = "9時"
            DataGridView1.Item(i + 3, 1).Value = "12時"
            DataGridView1.Item(i + 4, 1).Value = "15時"
            DataGridView1.Item(i + 5, 1).Value = "18時"
            DataGridView1.Item(i + 6, 1).Value = "21時"
        Next
        ' i runs 1, 5, …, 121, so labels land in rows 2 to 5, 6 to 9, … up to 125: one set per day
        ' block.
        For i As Integer = 1 To 124 Step 4
            DataGridView1.Item(1, i + 1).Value = "お天気"
            DataGridView1.Item(1, i + 2).Value = "気温"
            DataGridView1.Item(1, i + 3).Value = "風"
            DataGridView1.Item(1, i + 4).Value = "低/高/ｺﾒﾝﾄ"
        Next
        For i As Integer = 0 To 2
            DataGridView1.Item(i * 7 + 2, 0).Value = ""
            DataGridView1.Item(i * 7 + 3, 0).Value = ""
            DataGridView1.Item(i * 7 + 4, 0).Value = ""
            ' Writes the caption of each block into columns 5 and 6 of row 0 (12/13 and 19/20 for
            ' the later blocks).
            DataGridView1.Item(i * 7 + 5, 0).Value = CDate(yyyymm(i) & "/1").ToString("yyyy")
            DataGridView1.Item(i * 7 + 6, 0).Value = CDate(yyyymm(i) & "/1").ToString("/ M")
            DataGridView1.Item(i * 7 + 7, 0).Value = ""
            DataGridView1.Item(i * 7 + 8, 0).Value = ""
        Next
        nn = 1
        ' nn is the row before each day's block (1, 5, 9, …). The day number and weekday go in
        ' that block's second row.
        For i As Integer = 1 To 31
            Dim cvd As String = Togetsu & "/" & i
            DataGridView1.Item(0, nn + 1).Value = ""
            DataGridView1.Item(0, nn + 2).Value = i
            DataGridView1.Item(0, nn + 3).Value = ""
            DataGridView1.Item(0, nn + 4).Value = ""

            ' Days past the end of the rightmost month (for example 31 in a 30-day month) fail
            ' IsDate, and their weekday cells stay blank in all three blocks.
            If IsDate(cvd) Then
                ' Only the year and month are taken from the shifted date and then joined to day
                ' i, so a day that does not exist in the earlier month is rejected again inside
                ' YobiSetSub.
                YobiSetSub(DateAdd(wkday, -2, CDate(cvd)).ToString("yyyy/MM") & "/" & i, nn, 2)
            End If
            If IsDate(cvd) Then
                YobiSetSub(DateAdd(wkday, -1, CDate(cvd)).ToString("yyyy/MM") & "/" & i, nn, 9)
            End If
            If IsDate(cvd) Then
                YobiSetSub(CDate(cvd).ToString("yyyy/MM/dd"), nn, 16)
            End If
            nn += 4
        Next

        ' Each block is read separately, and Tuki (0 to 2) selects the column offset Tuki*7 that
        ' the data is written to.
        Call cWeatherReadDispSub(0, DateAdd(wkday, -2, CDate(Togetsu & "/01")).ToString("yyyy/MM"))
        Call cWeatherReadDispSub(1, DateAdd(wkday, -1, CDate(Togetsu & "/01")).ToString("yyyy/MM"))
        Call cWeatherReadDispSub(2, Togetsu)

    End Sub
    Private Sub YobiSetSub(dateW As String, kk As Integer, Cols As Integer)
        ' Writes the abbreviated weekday and colours all four rows of that day's block in the
        ' given weekday column.
        If IsDate(dateW) Then
            DataGridView1.Item(Cols, kk + 2).Value = CDate(dateW).ToString("ddd")
            For jj As Integer = 1 To 4
                ' The comparison uses the current culture's abbreviation. Sunday and Saturday get
                ' their colours only when that culture yields these names; otherwise the default
                ' colours apply.
                Select Case CDate(dateW).ToString("ddd")
                    Case "日"
                        DataGridView1.Item(Cols, kk + jj).Style.BackColor = Color.LightPink
                        DataGridView1.Item(Cols, kk + jj).Style.ForeColor = Color.Red
                    Case "土"
                        DataGridView1.Item(Cols, kk + jj).Style.ForeColor = CType(IIf(DarkMode = False, Color.Blue, Color.Aqua), Color)
                    Case Else
                        DataGridView1.Item(Cols, kk + jj).Style.ForeColor = CType(IIf(DarkMode = False, Color.Black, Color.White), Color)
                End Select
            Next
        End If
    End Sub
    Private Sub cWeatherReadDispSub(Tuki As Short, yyyymm As String)
        Dim tenkiWork(5) As Integer
        Dim kionWork(5) As String
        Dim rowHizuke As String

        ' With no weather file the block keeps only its labels and weekdays.
        If System.IO.File.Exists(cWeatherFile) Then
            cWeatherFileOpenSub()
            Try

            For j As Integer = 1 To 31
                rowHizuke = yyyymm & "/" & j
                If IsDate(rowHizuke) Then
                    ' Records are numbered by days since the literal date, starting at 1. That
                    ' date itself is record 1 and the next day is record 2.
                    cWeatherFileRecNo = CInt(DateDiff("d", #1/1/2000#, CDate(rowHizuke)) + 1)
                    ' Reads only when the record number is positive and no greater than the file's
                    ' record count (file length divided by record length). Earlier dates and dates
                    ' not yet written are skipped.
                    If CInt(LOF(cWeatherFileNo) \ Len(cWeatherFileRec)) >= cWeatherFileRecNo And cWeatherFileRecNo > 0 Then
                        FileGet(cWeatherFileNo, cWeatherFileRec, cWeatherFileRecNo)

                        '有効な天気を配列にセット
                        tenkiWork(0) = cWeatherFileRec.Tenki1
                        tenkiWork(1) = cWeatherFileRec.Tenki2
                        tenkiWork(2) = cWeatherFileRec.Tenki3
                        tenkiWork(3) = cWeatherFileRec.Tenki4
                        tenkiWork(4) = cWeatherFileRec.Tenki5
                        tenkiWork(5) = cWeatherFileRec.Tenki6

                        For i As Integer = 0 To 5
                            If tenkiWork(i) > 0 Then
                                ' Zero means no reading. Other values are shifted so that a stored
                                ' &H41 becomes Tag "1". That number then indexes both the icon
                                ' table in CellPainting and the tooltip text table.
                                DataGridView1.Item(3 + Tuki * 7 + i, 2 + (j - 1) * 4).Tag = (tenkiWork(i) - &H41 + 1).ToString
                                DataGridView1.Item(3 + Tuki * 7 + i, 2 + (j - 1) * 4).ToolTipText = tenkiTxtTbl(tenkiWork(i) - &H41 + 1)
                            End If
                        Next

                        '気温
                        kionWork(0) = KionHensyuSub(cWeatherFileRec.Kion1, cWeatherFileRec.Kion1s)
                        kionWork(1) = KionHensyuSub(cWeatherFileRec.Kion2, cWeatherFileRec.Kion2s)
                        kionWork(2) = KionHensyuSub(cWeatherFileRec.Kion3, cWeatherFileRec.Kion3s)
                        kionWork(3) = KionHensyuSub(cWeatherFileRec.Kion4, cWeatherFileRec.Kion4s)
                        kionWork(4) = KionHensyuSub(cWeatherFileRec.Kion5, cWeatherFileRec.Kion5s)
                        kionWork(5) = KionHensyuSub(cWeatherFileRec.Kion6, cWeatherFileRec.Kion6s)
                        For i As Integer = 0 To 5
                            ' Temperatures come back as text, and the degree sign is added only
                            ' when the text is not empty.
                            DataGridView1.Item(3 + Tuki * 7 + i, 3 + (j - 1) * 4).Value = IIf(kionWork(i) = "", "", kionWork(i) & "℃")
                        Next
                        '風向
                        tenkiWork(0) = cWeatherFileRec.Kaze1
                        tenkiWork(1) = cWeatherFileRec.Kaze2
                        tenkiWork(2) = cWeatherFileRec.Kaze3
                        tenkiWork(3) = cWeatherFileRec.Kaze4
                        tenkiWork(4) = cWeatherFileRec.Kaze5
                        tenkiWork(5) = cWeatherFileRec.Kaze6
                        For i As Integer = 0 To 5
                            DataGridView1.Item(3 + Tuki * 7 + i, 4 + (j - 1) * 4).Value = ""
                            If tenkiWork(i) > 0 Then
                                ' Wind codes are matched by linear search against windIdTbl. An
                                ' unmatched code leaves the cell blank.
                                For ii As Integer = 0 To windCtr - 1
                                    If tenkiWork(i) = windIdTbl(ii) Then
                                        DataGridView1.Item(3 + Tuki * 7 + i, 4 + (j - 1) * 4).Value = windTextTbl(ii)
                                        Exit For
                                    End If
                                Next
                            End If
                        Next
                        '低温・高温・コメント
                        kionWork(0) = KionHensyuSub(cWeatherFileRec.KionMin, cWeatherFileRec.KionMins)
                        ' The low temperature goes in the block's first time column and the high
                        ' in the second, both on the fourth row of the day.
                        DataGridView1.Item(3 + Tuki * 7, 5 + (j - 1) * 4).Value = IIf(kionWork(0) = "", "", kionWork(0) & "℃")

                        kionWork(0) = KionHensyuSub(cWeatherFileRec.KionMax, cWeatherFileRec.KionMaxs)
                        DataGridView1.Item(4 + Tuki * 7, 5 + (j - 1) * 4).Value = IIf(kionWork(0) = "", "", kionWork(0) & "℃")

                        ' The comment is stored as a Tag on the block's last time column, with NUL
                        ' padding removed. CellPainting draws it across four columns.
                        DataGridView1.Item(3 + Tuki * 7 + 5, 5 + (j - 1) * 4).Tag = Trim(Replace(cWeatherFileRec.Comment, Chr(0), ""))

                    End If
                End If

            Next

            Finally
            ' Runs whether or not a read fails, so the file opened above is always closed.
            cWeatherFileCloseSub()
            End Try
        End If
    End Sub


    Public Function DiaryDataCheck(ByRef para As String) As Boolean
        ' Strips separators, so a date of the form yyyy/MM/dd becomes yyyyMMdd. The first six
        ' characters name the month folder under TALNOREL_Path.
        Dim w_Ymd As String = para.Replace("/", "").Replace("-", "")
        Dim w_path As String = TALNOREL_Path & Strings.Left(w_Ymd, 6) & "\"
        Dim w_dfileRtf As String = w_path & w_Ymd & ".rtf"
        Dim w_dfileDat As String = w_path & w_Ymd & ".dat"

        ' Either the .rtf or the .dat form of that day's file counts as diary data.
        If System.IO.File.Exists(w_dfileRtf) Or System.IO.File.Exists(w_dfileDat) Then
            Return True
        Else
            Return False
        End If

    End Function
    Private Function HizukeCompFunc(currCol As Integer, currRow As Integer) As String
        ' Inverts the row layout. Row 11 gives Fix(9/4)+1 = 3, so the cell belongs to day 3 of the
        ' block chosen by the column.
        Dim kk As Integer = CInt(Fix((currRow - 2) / 4)) + 1

        Select Case currCol
            Case 2 : Return yyyymm(0) & "/" & Format(kk, "00")
            Case 9 : Return yyyymm(1) & "/" & Format(kk, "00")
            Case Else : Return yyyymm(2) & "/" & Format(kk, "00")
        End Select
    End Function

    Private Sub DataGridView1_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles DataGridView1.CellPainting
        ' Custom painting runs only after the first fill and never for header cells at index -1.
        ' The pens are made per cell and disposed at the end.
        If loadSw AndAlso e.RowIndex <> -1 AndAlso e.ColumnIndex <> -1 Then
            Dim pnGray As Pen = New Pen(Color.DarkGray, 1)
            Dim c As Color = CType(IIf(DarkMode = False, Color.White, BaseMiddleColor), Color)
            Dim pnWhite As Pen = New Pen(c, 1)
            Dim d As Color = CType(IIf(DarkMode = False, Color.White, BaseMiddleColor), Color)
            Dim pnWhite2 As Pen = New Pen(d, 1)

            ' A non-empty Tag on any day row except the low/high/comment row can only be a weather
            ' code. The icon is drawn stretched over the cell.
            If e.RowIndex > 1 AndAlso (e.RowIndex - 5) Mod 4 <> 0 AndAlso DataGridView1(e.ColumnIndex, e.RowIndex).Tag <> "" Then
                ' The Tag is numeric text written by cWeatherReadDispSub and is used directly as
                ' the icon index.
                Dim pp As Integer = Int(DataGridView1(e.ColumnIndex, e.RowIndex).Tag)

                e.Paint(e.ClipBounds, DataGridViewPaintParts.Background)
                e.Graphics.DrawImage(tenkiImgData(pp), e.CellBounds.X, e.CellBounds.Y, e.CellBounds.Width - 1, e.CellBounds.Height - 1)

                RightLineDrawEngineSub(e, pnGray)
                BottomLineDrawEngineSub(e, pnGray)

                e.Handled = True
            ElseIf e.RowIndex > 1 AndAlso (e.RowIndex - 5) Mod 4 = 0 AndAlso ((e.ColumnIndex - 5) Mod 7 >= 0 And (e.ColumnIndex - 5) Mod 7 <= 2) Then
                e.Paint(e.ClipBounds, DataGridViewPaintParts.Background)
                RightLineDrawEngineSub(e, pnWhite)
                BottomLineDrawEngineSub(e, pnGray)

                e.Handled = True
            ElseIf e.RowIndex > 1 AndAlso (e.RowIndex - 5) Mod 4 = 0 AndAlso (e.ColumnIndex - 5) Mod 7 = 3 Then

                e.Paint(e.ClipBounds, DataGridViewPaintParts.Background)
                ' The rectangle starts three cell widths to the left and is four widths wide, so
                ' the text spans the block's last four time columns.
                TextRenderer.DrawText(e.Graphics, CStr(DataGridView1(e.ColumnIndex, e.RowIndex).Tag), New Font("MS UI Gothic", 8), New Rectangle(e.CellBounds.Left + 2 - e.CellBounds.Width * 3, e.CellBounds.Top + 3, e.CellBounds.Width * 4 - 4, e.CellBounds.Height), CType(IIf(DarkMode = False, Color.Black, Color.White), Color), TextFormatFlags.Default)

                RightLineDrawEngineSub(e, pnGray)
                BottomLineDrawEngineSub(e, pnGray)


                e.Handled = True
            ElseIf e.RowIndex = 0 Then
                If e.ColumnIndex = 0 Or e.ColumnIndex = 1 Then
                    e.Paint(e.ClipBounds, DataGridViewPaintParts.Background)
                    RightLineDrawEngineSub(e, pnGray)
                    BottomLineDrawEngineSub2(e, pnWhite2)
                    TopLineDrawEngineSub(e, pnGray)

                    e.Handled = True
                End If
                If e.ColumnIndex >= 2 And e.ColumnIndex <= 7 Or _
                   e.ColumnIndex >= 9 And e.ColumnIndex <= 14 Or _
                   e.ColumnIndex >= 16 And e.ColumnIndex <= 21 Then
                    e.Paint(e.ClipBounds, DataGridViewPaintParts.Background Or DataGridViewPaintParts.ContentForeground)
                    RightLineDrawEngineSub(e, pnWhite2)
                    BottomLineDrawEngineSub(e, pnGray)
                    TopLineDrawEngineSub(e, pnGray)
                    e.Handled = True
                End If

            Else
                ' All remaining cells, header row 1 included, reach this branch. Only the
                ' day-number column and the three weekday columns are custom-drawn.
                Select Case e.ColumnIndex
                    Case 0
                        e.Paint(e.ClipBounds, DataGridViewPaintParts.Background Or DataGridViewPaintParts.ContentForeground)
                        ' The grey bottom line is drawn only where (row-1) Mod 4 = 0, which covers
                        ' row 1 and the last row of each day (5, 9, …). The other rows get a
                        ' near-invisible line, so the four rows look like one cell.
                        BottomLineDrawEngineSub2(e, CType(IIf((e.RowIndex - 1) Mod 4 = 0, pnGray, pnWhite2), Pen))
                        RightLineDrawEngineSub(e, pnGray)
                        e.Handled = True
                    Case 2
                        DrawSub(e)
                    Case 9
                        DrawSub(e)
                    Case 16
                        DrawSub(e)
                End Select
            End If
            ' The pens are disposed after each cell, whichever branch ran.
            pnGray.Dispose()
            pnWhite.Dispose()
            pnWhite2.Dispose()

        End If
    End Sub
    ''' <summary>
    ''' Same merging rule for the weekday columns. It uses the cell's own back colour for inner
    ''' lines so that the Sunday pink block stays seamless.
    ''' </summary>
    Private Sub DrawSub(e As DataGridViewCellPaintingEventArgs)
        Dim pnGray As Pen = New Pen(Color.DarkGray, 1)
        Dim pnBgColor As Pen = New Pen(DataGridView1(e.ColumnIndex, e.RowIndex).Style.BackColor, 1)

        e.Paint(e.ClipBounds, DataGridViewPaintParts.Background Or DataGridViewPaintParts.ContentForeground)
        BottomLineDrawEngineSub(e, CType(IIf((e.RowIndex - 1) Mod 4 = 0, pnGray, pnBgColor), Pen))
        RightLineDrawEngineSub(e, pnGray)
        e.Handled = True
    End Sub
    Private Sub GradientBrushEngineSub(e As DataGridViewCellPaintingEventArgs, _
                                       color1 As Color, _
                                       color2 As Color)
        Dim lgb As Drawing2D.LinearGradientBrush = New Drawing2D.LinearGradientBrush(e.CellBounds, color1, color2, System.Drawing.Drawing2D.LinearGradientMode.Horizontal)

        e.Graphics.FillRectangle(lgb, e.CellBounds.X + 1, e.CellBounds.Y, e.CellBounds.Width - 1, e.CellBounds.Height)
        lgb.Dispose()
    End Sub
    Private Sub TopLineDrawEngineSub(ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs, ByVal pn As Pen)
        ' The line is drawn at Y and ends at Right-1 because Right is one past the last pixel of
        ' the cell.
        e.Graphics.DrawLine(pn, e.CellBounds.X, e.CellBounds.Y, e.CellBounds.Right - 1, e.CellBounds.Y)
    End Sub
    Private Sub BottomLineDrawEngineSub(ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs, ByVal pn As Pen)
        ' Uses Bottom-1 and Right-1 so the line stays inside the cell, which lets the next cell's
        ' paint leave it alone.
        e.Graphics.DrawLine(pn, e.CellBounds.X, e.CellBounds.Bottom - 1, e.CellBounds.Right - 1, e.CellBounds.Bottom - 1)
    End Sub
    Private Sub BottomLineDrawEngineSub2(ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs, ByVal pn As Pen)
        ' Starts one pixel in from the left, leaving the corner shared with the left neighbour's
        ' border untouched.
        e.Graphics.DrawLine(pn, e.CellBounds.X + 1, e.CellBounds.Bottom - 1, e.CellBounds.Right - 1, e.CellBounds.Bottom - 1)
    End Sub
    Private Sub LeftLineDrawEngineSub(ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs, ByVal pn As Pen)
        e.Graphics.DrawLine(pn, e.CellBounds.X, e.CellBounds.Y, e.CellBounds.X, e.CellBounds.Bottom - 1)
    End Sub
    Private Sub RightLineDrawEngineSub(ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs, ByVal pn As Pen)
        ' Draws the cell's right border on its last pixel column.
        e.Graphics.DrawLine(pn, e.CellBounds.Right - 1, e.CellBounds.Y, e.CellBounds.Right - 1, e.CellBounds.Bottom - 1)
    End Sub

    Private Sub ToolStrip1_MouseEnter_ToolTip(sender As Object, e As EventArgs) Handles tsHelp.MouseEnter, _
                                                                                        TsExport.MouseEnter, _
                                                                                        tsTool.MouseEnter, _
                                                                                        tsExit.MouseEnter, _
                                                                                        tsDispY3.MouseEnter, _
                                                                                        tsDispM3.MouseEnter, _
                                                                                        tsBackY.MouseEnter, _
                                                                                        tsBackM.MouseEnter, _
                                                                                        tsToday.MouseEnter, _
                                                                                        tsNextM.MouseEnter, _
                                                                                        tsNextY.MouseEnter, _
                                                                                        tsUp.MouseEnter, _
                                                                                        tsJump.MouseEnter, _
                                                                                        tsDown.MouseEnter
        ' Item tooltips are switched off and replaced with a balloon on the whole strip. The text
        ' is read late-bound from the item that raised the event.
        ToolStrip1.ShowItemToolTips = False
        ToolTip1.AutoPopDelay = 5000
        ToolTip1.IsBalloon = True
        ToolTip1.SetToolTip(ToolStrip1, sender.tooltiptext)
    End Sub
    Private Sub ToolStrip1_MouseMove(sender As Object, e As MouseEventArgs) Handles ToolStrip1.MouseMove
        ' Over any area that is not a button, normal item tooltips come back and the balloon text
        ' is cleared.
        If Not TypeOf ToolStrip1.GetItemAt(e.Location) Is ToolStripButton Then
            ToolStrip1.ShowItemToolTips = True
            ToolTip1.SetToolTip(ToolStrip1, "")
        End If
    End Sub

    Private Sub ToolTip1_Popup(sender As Object, e As PopupEventArgs) Handles ToolTip1.Popup
        ' Every ToolTip1 popup is forced to a fixed 500 by 50 size, whatever its text length.
        e.ToolTipSize = New Size(500, 50)
    End Sub

End Class
End Namespace
