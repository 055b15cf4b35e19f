' Handles the main health-graph form's events and fills its data list. Toolbar, keyboard and
' control changes update shared state such as kijunYMD, GDataType, ColSu, LeftPos and XPos, then
' call the read, list-fill and layout routines and invalidate Panel1 so the graph repaints. Most
' handlers return at once until LoadSw is True, so control assignments made during setup, such as
' those in ToolPanelIniSub, don't trigger reloads. Date labels under the graph open, retarget or
' close one popup, tracked through FmPopup and DateIdx. Closing the form saves layout and options
' with SaveSetting, which ToolPanelIniSub reads back.
Option Explicit On

Imports Microsoft.Win32
Imports System.ComponentModel
Imports LordaDor.NX
Imports TALNOREL_PhotoPrint.NX
Imports TRZR_Help.NX
Namespace TormeVex.NX

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Keeps the graph origin in step with horizontal scrolling so the date labels stay under their
    ''' columns.
    ''' </summary>
    Private Sub Panel1_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) _
                                                                                Handles Panel1.Scroll
        If e.ScrollOrientation = ScrollOrientation.HorizontalScroll Then
            ' The difference is converted to Boolean, so this is True for any nonzero change and
            ' False when the scroll value did not actually move.
            If e.NewValue - e.OldValue Then
                ' AutoScrollPosition.X is zero or negative once the panel is scrolled right. For
                ' example, GraphLeft 50 scrolled by 200 gives X = -200 and LeftPos = -150. XPos is
                ' then the centre of the first column: with WidthSize 20 it is -140.
                LeftPos = GraphLeft + Panel1.AutoScrollPosition.X
                XPos = LeftPos + WidthSize / 2
                Call DatePositionSetSub()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Recomputes the origin from the current scroll offset and repaints. Unlike Panel1_Scroll it
    ''' does not move the date labels.
    ''' </summary>
    Public Sub ScrollIntoViewSub()
        LeftPos = GraphLeft + Panel1.AutoScrollPosition.X
        XPos = LeftPos + WidthSize / 2
        Panel1.Invalidate()
    End Sub

    ''' <summary>
    ''' Runs before the form closes. It disposes the popup, persists settings and closes the help
    ''' window.
    ''' </summary>
    Private Sub FrmMain_Closing(ByVal sender As Object, ByVal e As _
                            System.ComponentModel.CancelEventArgs) Handles Me.Closing

        'ポップアップ削除
        If FmPopup Is Nothing = False Then
            FmPopup.Dispose()
            FmPopup = Nothing
        End If

        'レジストリ書き込み
        SaveSetting("TALNOREL_Diary.NP", "health", "Left", CStr(Me.Left))
        SaveSetting("TALNOREL_Diary.NP", "health", "Top", CStr(Me.Top))
        SaveSetting("TALNOREL_Diary.NP", "health", "Width", CStr(Me.Width))
        SaveSetting("TALNOREL_Diary.NP", "health", "Height", CStr(Me.Height))

        SaveSetting("TALNOREL_Diary.NP", "health", "ColSu", CStr(ColSu))
        SaveSetting("TALNOREL_Diary.NP", "health", "Sincho", CStr(Sincho))

        ' ComboBox2's index is stored as is, so the order of its items must match between saving
        ' and restoring.
        SaveSetting("TALNOREL_Diary.NP", "health", "GType", CStr(ComboBox2.SelectedIndex))

        SaveSetting("TALNOREL_Diary.NP", "health", "Option", GDataType.ToString())
        ' "0" means Radio2_0 was checked and "1" means Radio2_1. ToolPanelIniSub maps option2W
        ' back the same way.
        SaveSetting("TALNOREL_Diary.NP", "health", "Option2", IIf(Radio2_0.Checked, "0", "1"))
        ' CheckState is stored as its integer value (0, 1 or 2). The key names do not follow the
        ' control numbers: CheckBox2 uses "Check1" and CheckBox1 uses "Check4". ToolPanelIniSub
        ' reads them with the same pairing.
        SaveSetting("TALNOREL_Diary.NP", "health", "Check1", CStr(CInt(CheckBox2.CheckState)))
        SaveSetting("TALNOREL_Diary.NP", "health", "Check4", CStr(CInt(CheckBox1.CheckState)))
        SaveSetting("TALNOREL_Diary.NP", "health", "Check3", CStr(CInt(CheckBox3.CheckState)))
        SaveSetting("TALNOREL_Diary.NP", "health", "CheckBox4", CStr(CInt(CheckBox4.CheckState)))

        '互換性維持
        Dim rKey As RegistryKey = Registry.CurrentUser.OpenSubKey( _
                             "Software\VB and VBA Program Settings" & _
                             "\TALNOREL_Diary.NP\health" _
                             , True)
        If rKey Is Nothing = False Then
            ' Passing False makes DeleteValue skip values that are already gone instead of
            ' throwing, so this cleanup can run on every close.
            rKey.DeleteValue("umuGraphBloodMax", False)
            rKey.DeleteValue("umuGraphBloodMin", False)
            rKey.DeleteValue("umuKetuatu3", False)
            rKey.Close()
        End If

        'ヘルプ消去
        Dim fm As Form
        ' The help form is found by Name because it is opened non-modally in the tsHelp case and
        ' not kept in a field.
        For Each fm In Application.OpenForms
            If fm.Name = "frmHelp" Then
                fm.Close()
                ' Closing a form removes it from Application.OpenForms, so the loop exits at once
                ' rather than continue enumerating a changed collection.
                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' Changes the number of days shown (30 to 120 in steps of 10) and rebuilds everything sized by
    ''' ColSu.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As Object, _
                         ByVal eventArgs As System.EventArgs) _
                         Handles ComboBox1.SelectedIndexChanged

        If LoadSw = False Then Exit Sub

        ColSu = CInt(ComboBox1.Text)

        Call ControlArrayDefineSub1()

        ' ReDim without Preserve discards the old contents. BMI gets ColSu elements and Data gets
        ' ColSu rows of 19 values, and HealthReadSub must refill both before the list is filled.
        ReDim BMI(ColSu - 1)
        ReDim Data(ColSu - 1, 18)
        ' Scrolling back to the left edge first makes LeftPos equal GraphLeft, so labels and grid
        ' rebuild from an unscrolled origin.
        Panel1.AutoScrollPosition = New Point(0, 0)
        LeftPos = GraphLeft
        XPos = LeftPos + WidthSize / 2
        Call DataGridViewInitSub()
        Call DataGridViewColSetSub()
        Call HealthReadSub()
        Call HealthListDispSub()
        Call DatePositionSetSub()
        Call MemoriAndPanelPositionSetSub()
        ' Shrinking the width by one pixel raises the form's resize handling after the row count
        ' changes.
        Me.Width = Me.Width - 1
        Panel1.ScrollControlIntoView(Button1)
        ' ScrollControlIntoView may have moved the scroll position, so the origin is taken again
        ' from the new offset before repainting.
        LeftPos = GraphLeft + Panel1.AutoScrollPosition.X
        XPos = LeftPos + WidthSize / 2
        Panel1.Invalidate()
    End Sub

    ''' <summary>
    ''' CheckedChanged fires for the button being unchecked as well as the one being checked. Acting
    ''' only on the checked sender runs the reload once per switch.
    ''' </summary>
    Private Sub Radio1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If LoadSw = False Then Exit Sub

        If CType(sender, RadioButton).Checked = True Then
            ' OptionSetSub must run first because the column, comment and list routines after it
            ' branch on GDataType.
            Call OptionSetSub()
            Call DataGridViewColSetSub()
            Call CommentSetSub()
            Call HealthReadSub()
            Call HealthListDispSub()
            Call DatePositionSetSub()
            Call MemoriAndPanelPositionSetSub()
            Panel1.Invalidate()
        End If

    End Sub

    ''' <summary>
    ''' Switches the list's sub-option and rereads data but keeps GDataType, so comments and date
    ''' label positions are left alone.
    ''' </summary>
    Private Sub Radio2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
             Handles Radio2_0.CheckedChanged, Radio2_1.CheckedChanged

        If LoadSw = False Then Exit Sub

        If CType(sender, RadioButton).Checked = True Then
            Call DataGridViewColSetSub()
            Call HealthReadSub()
            Call HealthListDispSub()
            Panel1.Invalidate()
        End If
    End Sub

    ''' <summary>
    ''' These check boxes only affect drawing, so a repaint is enough and no data is reread.
    ''' </summary>
    Private Sub CheckBox1_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
                                                                            Handles CheckBox1.CheckStateChanged

        If LoadSw = False Then Exit Sub

        Panel1.Invalidate()

    End Sub

    Private Sub CheckBox2_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
                                                                            Handles CheckBox2.CheckStateChanged
        If LoadSw = False Then Exit Sub

        Panel1.Invalidate()

    End Sub

    Private Sub CheckBox3_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
                                                                            Handles CheckBox3.CheckStateChanged
        If LoadSw = False Then Exit Sub

        Panel1.Invalidate()

    End Sub

    Private Sub CheckBox4_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
                                                                            Handles CheckBox4.CheckStateChanged
        If LoadSw = False Then Exit Sub

        Panel1.Invalidate()

    End Sub

    ''' <summary>
    ''' Index 2 forces CheckBox1 off, and any index above 1 disables it. For example, choosing index
    ''' 2 unchecks and disables it, while choosing index 3 only disables it and keeps its state.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
                                                                                        Handles ComboBox2.SelectedIndexChanged

        If LoadSw = False Then Exit Sub

        If ComboBox2.SelectedIndex = 2 Then CheckBox1.CheckState = CheckState.Unchecked
        CheckBox1.Enabled = IIf(ComboBox2.SelectedIndex <= 1, True, False)

        ' Focus is moved off the combo box, presumably so arrow keys reach ProcessDialogKey for
        ' navigation instead of changing the selection.
        ToolStrip1.Focus()
        Panel1.Invalidate()

    End Sub

    Private Sub ToolStrip1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) _
                                        Handles tsNextM.MouseEnter, tsBackM.MouseEnter, tsNextY.MouseEnter, tsBackY.MouseEnter, _
                                                tsExport.MouseEnter, tsRank.MouseEnter, tsHelp.MouseEnter, tsGraph.MouseEnter, _
                                                tsNextW.MouseEnter, tsBackW.MouseEnter, tsPrint.MouseEnter, tsToHome.MouseEnter, _
                                                tsExit.MouseEnter

        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub ToolStrip1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) _
                                        Handles tsNextM.MouseLeave, tsBackM.MouseLeave, tsNextY.MouseLeave, tsBackY.MouseLeave, _
                                                tsExport.MouseLeave, tsRank.MouseLeave, tsHelp.MouseLeave, tsGraph.MouseLeave, _
                                                tsNextW.MouseLeave, tsBackW.MouseLeave, tsPrint.MouseLeave, tsToHome.MouseLeave, _
                                                tsExit.MouseLeave
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Dispatches toolbar clicks by item Name. The navigation buttons map onto the same NextBackSub
    ''' codes that the arrow keys use.
    ''' </summary>
    Private Sub ToolStrip1_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) _
                                                                                Handles ToolStrip1.ItemClicked
        Select Case e.ClickedItem.Name
            Case "tsExit" : Me.Close()
            Case "tsToHome" : Call NextBackSub(6)
            Case "tsBackW" : Call NextBackSub(0)
            Case "tsNextW" : Call NextBackSub(1)
            Case "tsBackM" : Call NextBackSub(2)
            Case "tsNextM" : Call NextBackSub(3)
            Case "tsBackY" : Call NextBackSub(4)
            Case "tsNextY" : Call NextBackSub(5)
            Case "tsExport"
                ' Each dialog button is shown as Checked only while its modal dialog is open.
                tsExport.Checked = True
                Using F As New frmExport
                    F.ShowDialog()
                End Using
                tsExport.Checked = False

            Case "tsRank"
                tsRank.Checked = True
                Dim F As New frmRanking
                F.ShowDialog()
                F.Dispose()
                tsRank.Checked = False

            Case "tsPrint"
                tsPrint.Checked = True
                ' CaptureScreen runs before HardCopyImage is handed to the print dialog, so the
                ' capture comes first.
                Call CaptureScreen(Me)

                Dim FmSinglePrint As New frmSinglePrint
                FmSinglePrint.cmdImgTypePro = 1 'data型
                FmSinglePrint.cmdImageDataPro = HardCopyImage
                FmSinglePrint.cmdDatePro = Today.ToString("yyyy/MM/dd")     '2014/03/05追加
                FmSinglePrint.cmdCommentDataPro = ""                        '2014/03/05追加
                FmSinglePrint.ShowDialog()
                FmSinglePrint.Dispose()

                tsPrint.Checked = False

            Case "tsGraph"
                tsGraph.Checked = True
                Using FmCnd As New frmGraphCondition
                    FmCnd.ShowDialog()
                    ' Repaints after the condition dialog closes so the graph reflects any changed
                    ' settings.
                    Panel1.Invalidate()
                End Using
                tsGraph.Checked = False

            Case "tsHelp"
                Dim FmHelp As New TRZR_Help.NX.frmHelp
                FmHelp.cmdLinkAddress = "Viewer.htm#2000"
                ' Shown non-modally with this form as owner. FrmMain_Closing finds and closes it
                ' by the name "frmHelp".
                FmHelp.Show(Me)
        End Select

    End Sub

    ''' <summary>
    ''' Masking with Keys.KeyCode drops modifier bits, so Shift+Right also moves forward a week.
    ''' Keys that are handled return True and are not passed on; all others go to the base class.
    ''' </summary>
    Protected Overrides Function ProcessDialogKey(ByVal keyData As System.Windows.Forms.Keys) As Boolean

        Select Case keyData And Keys.KeyCode
            Case Keys.Escape : Me.Close()
            Case Keys.Right : Call NextBackSub(1)
            Case Keys.Left : Call NextBackSub(0)
            Case Keys.Up : Call NextBackSub(3)
            Case Keys.Down : Call NextBackSub(2)
            Case Keys.Home : Call NextBackSub(6)
            Case Else : Return MyBase.ProcessDialogKey(keyData)
        End Select

        Return True

    End Function

    ''' <summary>
    ''' Moves the base date kijunYMD by a code: 0/1 = back/forward a week, 2/3 = a month, 4/5 = a
    ''' year, 6 = today. Then it rereads data and refreshes the list and graph. AddMonths clamps to
    ''' the month's end, so stepping forward a month from January 31 gives February 28 or 29.
    ''' </summary>
    Private Sub NextBackSub(ByRef Index As Integer)

        Select Case Index
            Case 0 : kijunYMD = kijunYMD.AddDays(- _
                                            7)
            Case 1
                kijunYMD = kijunYMD.AddDays(7)
            Case 2
                kijunYMD = kijunYMD.AddMonths(-1)
            Case 3
                kijunYMD = kijunYMD.AddMonths(1)
            Case 4
                kijunYMD = kijunYMD.AddYears(-1)
            Case 5
                kijunYMD = kijunYMD.AddYears(1)
            Case 6
                kijunYMD = Today
        End Select

        Call HealthReadSub()
        Call HealthListDispSub()
        Panel1.Invalidate()

    End Sub

    Private Sub SinchoBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SinchoBtn.Click
        ' Accepts only numbers from 1 to 249 after CInt rounding. For example, "170" is accepted,
        ' while "250", "0" or an empty box show the error message.
        If Text1.Text <> "" AndAlso _
           IsNumeric(Text1.Text) AndAlso _
           CInt(Text1.Text) < 250 And _
           CInt(Text1.Text) > 0 Then
            Sincho = CInt(Text1.Text)
            ' Height changes only derived values, so the list is rebuilt from the data already
            ' read, without calling HealthReadSub.
            Call HealthListDispSub()
            Panel1.Invalidate()
        Else
            MsgBox("身長として正しい値が入力されていません", vbCritical, "徒然Diary.NX")
        End If
    End Sub

    Private Sub DataGridView1_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        ' Clearing the selection on every click keeps cells from ever appearing selected, as set
        ' up in DataGridViewInitSub.
        DataGridView1.ClearSelection()
    End Sub

    'DateLabel MouseEnter
    Private Sub DateLbl_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)

        If LoadSw = False Then Exit Sub
        ' An empty Tag marks a label with no date, which gets no hover effect or popup.
        If CType(sender, Label).Tag = "" Then Exit Sub

        CType(sender, Label).BackColor = Color.Black
        CType(sender, Label).Cursor = Cursors.Hand
        ToolTip1.Show("クリックするとポップアップビューアが開きます", Me, _
                      CType(sender, Label).Left, CType(sender, Label).Top, 1000)

    End Sub

    'DateLabel MouseLeave
    Private Sub DateLbl_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)

        If CType(sender, Label).Tag = "" Then Exit Sub

        If DateIdx <> -1 Then
            ' The label whose popup is open keeps its black highlight when the mouse leaves. Every
            ' other label is reset.
            If DateIdx = CInt(CType(sender, Label).Name) Then
            Else
                CType(sender, Label).BackColor = Color.Transparent
                CType(sender, Label).Cursor = Cursors.Default
            End If

        Else
            CType(sender, Label).BackColor = Color.Transparent
            CType(sender, Label).Cursor = Cursors.Default
        End If


    End Sub

    'DateLabel MouseClick
    Private Sub DateLbl_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        ' Toggles the popup for a date label. The label's Tag holds the date text and its Name
        ' holds its index as digits. There are three cases: no popup open opens one, the same
        ' label closes it, and a different label retargets the open popup.
        If e.Button = Windows.Forms.MouseButtons.Right Then Exit Sub
        If CType(sender, Label).Tag = "" Then Exit Sub

        Dim tagText As String = CStr(CType(sender, Label).Tag)
        Dim idx As Integer = CInt(CType(sender, Label).Name)

        If DateIdx = -1 Then
            'ポップアップなし
            DateIdx = idx
            FmPopup = New FrmPopup
            FmPopup.argKubun = 1
            FmPopup.argDate = CDate(tagText)
            FmPopup.argPage = 0
            AddHandler FmPopup.FormClosed, AddressOf FmPopup_FormClosed
            FmPopup.Show(Me)
            DateLbl(DateIdx).BackColor = Color.Black

            ' While a popup is open, the toolbar and option groups are disabled, so the base date
            ' and data type cannot change underneath it.
            ToolStrip1.Enabled = False
            GroupBox3.Enabled = False
            GroupBox4.Enabled = False

        ElseIf DateIdx = idx Then
            ' 閉じる
            RemoveHandler FmPopup.FormClosed, AddressOf FmPopup_FormClosed
            DateLbl(DateIdx).BackColor = Color.Transparent
            FmPopup.Dispose()
            FmPopup = Nothing

            DateIdx = -1

            ToolStrip1.Enabled = True
            GroupBox3.Enabled = True
            GroupBox4.Enabled = True
        Else
            ' ポップアップ、異なった場所を選択された場合
            DateLbl(DateIdx).BackColor = Color.Transparent
            DateIdx = idx
            DateLbl(DateIdx).BackColor = Color.Black
            ' The existing popup is reused: only its date changes, and ReShow refreshes it in
            ' place.
            FmPopup.argDate = tagText
            FmPopup.ReShow()
            FmPopup.BringToFront()
        End If

    End Sub

    ''' <summary>
    ''' Runs when the user closes the popup directly. It repeats the close branch of
    ''' DateLbl_MouseClick and resets DateIdx to -1, so the next click opens a new popup.
    ''' </summary>
    Private Sub FmPopup_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs)

        DateLbl(DateIdx).BackColor = Color.Transparent

        FmPopup.Dispose()
        FmPopup = Nothing

        DateIdx = -1

        ToolStrip1.Enabled = True
        GroupBox3.Enabled = True
        GroupBox4.Enabled = True

    End Sub

    ''' <summary>
    ''' Restores control states from saved values before LoadSw is set, so the assignments here
    ''' don't fire the reload handlers.
    ''' </summary>
    Private Sub ToolPanelIniSub()

        Radio1(option1W).Checked = True

        Select Case option2W
            Case 0 : Radio2_0.Checked = True
            Case 1 : Radio2_1.Checked = True
        End Select

        ' The "#" format gives an empty string for 0, so a missing height leaves the box blank.
        Text1.Text = Sincho.ToString("#")

        CheckBox1.CheckState = GetSetting("TALNOREL_Diary.NP", "health", "Check4", "0")
        CheckBox2.CheckState = GetSetting("TALNOREL_Diary.NP", "health", "Check1", "1")
        CheckBox3.CheckState = GetSetting("TALNOREL_Diary.NP", "health", "Check3", "0")
        CheckBox4.CheckState = GetSetting("TALNOREL_Diary.NP", "health", "CheckBox4", "1")

        ComboBox1.Items.Clear()
        ' Fills the day-count choices 30, 40, … 120. The saved ColSu is then shown as the selected
        ' text.
        For i As Integer = 30 To 120 Step 10
            ComboBox1.Items.Add(CStr(i))
        Next i
        ComboBox1.Text = CStr(ColSu)

        ' Radio buttons 6 to 8 show the user-defined items from healthDataName(0..2), cut to 10
        ' characters. Each is enabled only if its name is set and its healthDataMax is positive.
        For i As Integer = 0 To 2
            If healthDataName(i) <> "" Then
                If healthDataName(i).Length > 10 Then
                    Radio1(i + 6).Text = healthDataName(i).Substring(0, 10)
                Else
                    Radio1(i + 6).Text = healthDataName(i)
                End If
                Radio1(i + 6).Enabled = IIf(healthDataMax(i) > 0, True, False)
            Else
                Radio1(i + 6).Text = ""
                Radio1(i + 6).Enabled = False
            End If
        Next i


    End Sub

    ''' <summary>
    ''' Public entry point to reread data and refresh both the list and the graph without changing
    ''' any settings.
    ''' </summary>
    Public Sub ReDrawSub()

        Call HealthReadSub()
        Call HealthListDispSub()
        Panel1.Invalidate()

    End Sub

    ''' <summary>
    ''' Sizes the grid to one row per displayed day (ColSu rows of 20 pixels each) and fixes its
    ''' styling. Rows are not auto-sized and no column can be sorted.
    ''' </summary>
    Private Sub DataGridViewInitSub()

        Dim i, j As Integer

        DataGridView1.RowCount = ColSu
        DataGridView1.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None

        'DataGridViewRowSetting
        For i = 0 To DataGridView1.RowCount - 1
            DataGridView1.Rows(i).Height = 20
        Next i

        DataGridView1.ScrollBars = ScrollBars.Vertical

        'DataGridViewCell財産変更
        '---HEaderStyle
        DataGridView1.EnableHeadersVisualStyles = False 'スタイルを変更を有効に
        DataGridView1.ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single
        DataGridView1.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridView1.ColumnHeadersHeight = 20
        DataGridView1.ColumnHeadersDefaultCellStyle.Font = New Font("MS UI Gothic", 10)

        'DataGridView1.DefaultCellStyle.Alignment見出し影響するので使用せず
        DataGridView1.RowHeadersVisible = False
        DataGridView1.RowsDefaultCellStyle.Font = New System.Drawing.Font("Arial", 10)
        DataGridView1.CellBorderStyle = DataGridViewCellBorderStyle.Single
        ' Columns 0 to 3 hold dates and readings and are centred. Columns 4 and above hold text
        ' and are left-aligned.
        For j = 0 To 3
            DataGridView1.Columns(j).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Next
        For j = 4 To DataGridView1.ColumnCount - 1
            DataGridView1.Columns(j).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        Next

        For j = 0 To DataGridView1.ColumnCount - 1
            DataGridView1.Columns(j).SortMode = DataGridViewColumnSortMode.NotSortable
        Next j

        '選択不可にする
        DataGridView1.SelectionMode = DataGridViewSelectionMode.CellSelect
        'かつ選択解除
        DataGridView1.ClearSelection()

    End Sub

    ''' <summary>
    ''' Sets headers and widths for the current data type. Blood-pressure types (0, 9, 10) use four
    ''' columns. The others use only column 1 and blank the headers of 2 and 3, and the final loop
    ''' then hides those columns.
    ''' </summary>
    Private Sub DataGridViewColSetSub()


        Select Case GDataType
            Case 0, 9, 10
                DataGridView1.Columns(0).HeaderText = "日付"
                DataGridView1.Columns(1).HeaderText = "時刻"
                DataGridView1.Columns(2).HeaderText = "最大"
                DataGridView1.Columns(3).HeaderText = "最小"
                DataGridView1.Columns(0).Width = 80
                DataGridView1.Columns(1).Width = 70
                DataGridView1.Columns(2).Width = 70
                DataGridView1.Columns(3).Width = 70
            Case 1
                DataGridView1.Columns(0).HeaderText = "日付"
                DataGridView1.Columns(1).HeaderText = "脈拍"
                DataGridView1.Columns(2).HeaderText = ""
                DataGridView1.Columns(3).HeaderText = ""
                DataGridView1.Columns(0).Width = 80
                DataGridView1.Columns(1).Width = 70
            Case 2
                DataGridView1.Columns(0).HeaderText = "日付"
                DataGridView1.Columns(1).HeaderText = "体温"
                DataGridView1.Columns(2).HeaderText = ""
                DataGridView1.Columns(3).HeaderText = ""
                DataGridView1.Columns(0).Width = 80
                DataGridView1.Columns(1).Width = 70
            Case 3
                DataGridView1.Columns(0).HeaderText = "日付"
                DataGridView1.Columns(1).HeaderText = "体重"
                DataGridView1.Columns(2).HeaderText = ""
                DataGridView1.Columns(3).HeaderText = ""
                DataGridView1.Columns(0).Width = 80
                DataGridView1.Columns(1).Width = 70
            Case 4
                DataGridView1.Columns(0).HeaderText = "日付"
                DataGridView1.Columns(1).HeaderText = "体脂肪率"
                DataGridView1.Columns(2).HeaderText = ""
                DataGridView1.Columns(3).HeaderText = ""
                DataGridView1.Columns(0).Width = 80
                DataGridView1.Columns(1).Width = 70
            Case 5
                DataGridView1.Columns(0).HeaderText = "日付"
                DataGridView1.Columns(1).HeaderText = "BMI"
                DataGridView1.Columns(2).HeaderText = ""
                DataGridView1.Columns(3).HeaderText = ""
                DataGridView1.Columns(0).Width = 80
                DataGridView1.Columns(1).Width = 70

            Case Else
                DataGridView1.Columns(0).HeaderText = "日付"
                ' Reached for GDataType 6 to 8, which map to healthDataName(0..2). For example,
                ' type 7 takes healthDataName(1), and if that name is empty, column 1 is hidden
                ' too.
                DataGridView1.Columns(1).HeaderText = healthDataName(GDataType - 6)
                DataGridView1.Columns(2).HeaderText = ""
                DataGridView1.Columns(3).HeaderText = ""
                DataGridView1.Columns(0).Width = 80
                DataGridView1.Columns(1).Width = 90

        End Select

        DataGridView1.Columns(4).HeaderText = "服用薬名"
        DataGridView1.Columns(5).HeaderText = "体調・生活状況"

        ' Starting at 1 keeps the date column always visible. Any other column with an empty
        ' header is hidden.
        For j As Integer = 1 To DataGridView1.ColumnCount - 1
            DataGridView1.Columns(j).Visible = IIf(DataGridView1.Columns(j).HeaderText = "", False, True)
        Next

    End Sub

    ''' <summary>
    ''' The grid is hidden while it is filled, then shown again. GDataType values outside 0 to 10
    ''' leave the rows as they were.
    ''' </summary>
    Private Sub HealthListDispSub()

        DataGridView1.Visible = False
        DataGridView1.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        Select Case GDataType
            Case 0, 9, 10
                Call ListEditSub1()
            Case 1
                Call ListEditSub2()
            Case 2
                Call ListEditSub3()
            Case 3
                Call ListEditSub4()
            Case 4
                Call ListEditSub5()
            Case 5
                Call ListEditSub6()
            Case 6 To 8
                Call ListEditSub7()
        End Select

        DataGridView1.Visible = True

    End Sub

    ''' <summary>
    ''' GDataType becomes the index of the checked Radio1 button; if none is checked, it keeps its
    ''' previous value. GroupBox5 is shown only for index 5.
    ''' </summary>
    Private Sub OptionSetSub()

        If Radio1(0).Checked = True Then
            GDataType = 0
            GroupBox5.Visible = False

        ElseIf Radio1(1).Checked = True Then
            GDataType = 1
            GroupBox5.Visible = False

        ElseIf Radio1(2).Checked = True Then
            GDataType = 2
            GroupBox5.Visible = False

        ElseIf Radio1(3).Checked = True Then
            GDataType = 3
            GroupBox5.Visible = False

        ElseIf Radio1(4).Checked = True Then
            GDataType = 4
            GroupBox5.Visible = False

        ElseIf Radio1(5).Checked = True Then
            GDataType = 5
            GroupBox5.Visible = True

        ElseIf Radio1(6).Checked = True Then
            GDataType = 6
            GroupBox5.Visible = False

        ElseIf Radio1(7).Checked = True Then
            GDataType = 7
            GroupBox5.Visible = False

        ElseIf Radio1(8).Checked = True Then
            GDataType = 8
            GroupBox5.Visible = False

        ElseIf Radio1(9).Checked = True Then
            GDataType = 9
            GroupBox5.Visible = False
        ElseIf Radio1(10).Checked = True Then
            GDataType = 10
            GroupBox5.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Places one date label per column. Label i sits at LeftPos + 1 + i*WidthSize and is WidthSize
    ''' - 1 wide, which leaves a one-pixel gap. For example, WidthSize 20 and LeftPos 50 put label 0
    ''' at 51 and label 1 at 71, each 19 wide. The vertical offset follows any growth of Panel1
    ''' beyond PanelIniHeight.
    ''' </summary>
    Private Sub DatePositionSetSub()

        For i As Integer = 0 To ColSu - 1
            DateLbl(i).Size = New System.Drawing.Size(WidthSize - 1, 24)
            DateLbl(i).Location = New System.Drawing.Point((LeftPos + 1 + i * (WidthSize)), 420 + (Panel1.Height - PanelIniHeight))
        Next i

    End Sub


End Class
End Namespace
