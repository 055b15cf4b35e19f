' Lets the user edit health-record settings and writes them with SaveSetting under the "health"
' section: ten drug names, ten condition names, three custom items, default readings and times,
' and a 22-slot cursor order. Load styles the form, then fills every control from shared values in
' ControlInitSub. Shown turns on LoadSw, so change handlers enable the Save button only for user
' edits made after start-up. Save checks the input, writes each setting, and then closes the form.
' Closing asks for confirmation while Save is still enabled. Grid cell text is filtered as it is
' typed, so the "/" separator can never appear inside a stored value.
Imports System.Text.RegularExpressions
Namespace TelveVex.NX

Public Class frmHealthTool

    ''' <summary>
    ''' Joins list entries into one stored string. Typed "/" characters become "／", so a split on
    ''' this separator gives back the same entries.
    ''' </summary>
    Private Const c_strSeparator As String = "/"
    ''' <summary>
    ''' Stays False during Load and ControlInitSub, so the values those steps assign do not enable
    ''' tsSave. Shown sets it to True.
    ''' </summary>
    Private LoadSw As Boolean = False
    ''' <summary>
    ''' Declared WithEvents, so DGVTextBox_TextChanged follows whichever grid cell editor is
    ''' assigned here. It is assigned in EditingControlShowing and cleared in CellEndEdit.
    ''' </summary>
    Private WithEvents DGVTextBox As DataGridViewTextBoxEditingControl = Nothing
    ''' <summary>
    ''' Indexes the 22 designer combos ComboBox10_00 to ComboBox10_21 by slot number. ControlInitSub
    ''' fills it, so it must run before any code reads it.
    ''' </summary>
    Private ComboBox10(21) As ComboBox
    ''' <summary>
    ''' The order number each ComboBox10 slot held before the latest change, 0 for "×".
    ''' </summary>
    Private mPrevOrder(21) As Integer


    Private Sub frmHealthTool_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim wDarkMode As New LorraRia.DarkMode

        wDarkMode.ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)
        wDarkMode.DarkMode_DataGridView_Sub(DarkMode, DataGridView1, BaseMiddleColor, BaseMiddleColor2)
        wDarkMode.DarkMode_DataGridView_Sub(DarkMode, DataGridView2, BaseMiddleColor, BaseMiddleColor2)
        wDarkMode.DarkMode_DataGridView_Sub(DarkMode, DataGridView3, BaseMiddleColor, BaseMiddleColor2)

        ' Runs before ControlInitSub, which reads healthDrug, CursorOrder, InitWeight and the
        ' other shared values into the controls.
        GetRegistrySub()

        CornerRoundSub(Me)

        DataGridView1.RowsDefaultCellStyle.Font = New Font("メイリオ", 9)
        DataGridView1.AllowUserToAddRows = False
        DataGridView1.ImeMode = ImeMode.On
        DataGridView1.RowCount = 10

        DataGridView2.RowsDefaultCellStyle.Font = New Font("メイリオ", 9)
        DataGridView2.AllowUserToAddRows = False
        DataGridView2.ImeMode = ImeMode.On
        DataGridView2.RowCount = 10

        DataGridView3.RowsDefaultCellStyle.Font = New Font("メイリオ", 9)
        DataGridView3.AllowUserToAddRows = False
        DataGridView3.ImeMode = ImeMode.On
        DataGridView3.RowCount = 3

        tsSave.Enabled = False
        Me.BackColor = BaseMiddleColor2

        ' The group boxes stay hidden until Shown, so the form is first drawn with its controls
        ' already filled.
        GroupBox1.Visible = False
        GroupBox2.Visible = False
        GroupBox3.Visible = False
        GroupBox4.Visible = False

        CheckBox1.Checked = AutoUpdate

        Call ControlInitSub()

        ' An empty name keeps the designer text of the matching label.
        If healthDataName(0) <> "" Then
            Me.Label27.Text = healthDataName(0)
        End If
        If healthDataName(1) <> "" Then
            Me.Label28.Text = healthDataName(1)
        End If
        If healthDataName(2) <> "" Then
            Me.Label29.Text = healthDataName(2)
        End If
    End Sub


    Private Sub frmHealthTool_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown

        DataGridView1.ClearSelection()
        DataGridView2.ClearSelection()
        DataGridView3.ClearSelection()

        GroupBox1.Visible = True
        GroupBox2.Visible = True
        GroupBox3.Visible = True
        GroupBox4.Visible = True

        ' Moves focus into GroupBox3 so that no grid cell starts in edit or selected state.
        GroupBox3.Select()

        LoadSw = True

    End Sub


    Private Sub frmHealthTool_Paint(sender As Object, e As PaintEventArgs) Handles MyBase.Paint
        Dim gr As Graphics = e.Graphics
        Dim wGradation As New LorraRia.Gradation
        wGradation.ControlGradation(Me, gr, BaseColor, BaseLightColor, SystemColors.Control, 1)

    End Sub

    ''' <summary>
    ''' While tsSave is enabled there are unsaved edits. Answering No cancels the close.
    ''' </summary>
    Private Sub frmHealthTool_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If tsSave.Enabled = True Then
            If MsgBox("適用されていない設定変更があります。このまま終了してもいいですか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Information, "徒然Diary.NX") = MsgBoxResult.No Then
                e.Cancel = True
            End If
        End If

    End Sub

    Private Sub frmHealthTool_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                Me.Close()
        End Select
    End Sub


    Private Sub ToolStrip1_MouseEnter(sender As Object, e As EventArgs) Handles tsExit.MouseEnter, tsSave.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub ToolStrip1_MouseLeave(sender As Object, e As EventArgs) Handles tsExit.MouseLeave, tsSave.MouseLeave
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub ToolStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked

        Select Case e.ClickedItem.Name
            Case "tsExit"
                Me.Close()
            Case "tsSave"
                ' Commits any cell still being edited so that SaveFunction reads the typed text.
                DataGridView1.EndEdit()
                DataGridView2.EndEdit()
                DataGridView3.EndEdit()

                ' SaveFunction disables tsSave before Close, so the unsaved-changes prompt in
                ' Closing is skipped.
                If SaveFunction() = True Then
                    tsSave.Enabled = False
                    Me.Close()
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Validates first and returns False with a message before anything is written. Once both
    ''' checks pass, every setting is written and True is returned.
    ''' </summary>
    Private Function SaveFunction() As Boolean

        Dim i As Integer
        Dim wSw As Boolean = True
        ' At least one cursor slot must hold a number. A slot set to "×" is skipped in the cursor
        ' order.
        For i = 0 To ComboBox10.GetUpperBound(0)
            If ComboBox10(i).Text <> "×" Then
                wSw = False
                Exit For
            End If
        Next
        If wSw = True Then
            MsgBox("カーソル移動順が全て「×」であってはなりません", MsgBoxStyle.Critical, "徒然Diary.NX")
            Return False
        End If


        Dim wStr() As String
        ' Holds ten entries, one for each of the ten rows set in Load. The array is reused for
        ' DataGridView2, which also has ten rows, so every entry is overwritten.
        ReDim wStr(9)
        For i = 0 To DataGridView3.RowCount - 1
            With DataGridView3
                ' Flags a row where only one of the name (column 0) and comment (column 1) is
                ' filled, or where the checkbox (column 2) is ticked while either is empty.
                ' AndAlso binds tighter than OrElse, so the first line already forms its own pair.
                If .Item(0, i).Value <> "" AndAlso .Item(1, i).Value = "" OrElse
                   (.Item(0, i).Value = "" AndAlso .Item(1, i).Value <> "") OrElse
                  (.Item(0, i).Value = "" AndAlso .Item(2, i).Value = True) OrElse
                   (.Item(1, i).Value = "" AndAlso .Item(2, i).Value = True) Then
                    MsgBox("汎用項目の" & CStr(i + 1) & "行目の入力が不完全です", MsgBoxStyle.Critical Or MsgBoxStyle.MsgBoxSetForeground, "徒然Diary.NX")
                    Return False
                End If
            End With
        Next

        With DataGridView1
            For i = 0 To .RowCount - 1
                wStr(i) = .Item(0, i).Value
            Next
            SaveSetting("TALNOREL_Diary.NP", "health", "healthDrug", String.Join(c_strSeparator, wStr))
        End With

        With DataGridView2
            For i = 0 To .RowCount - 1
                wStr(i) = .Item(0, i).Value
            Next
            SaveSetting("TALNOREL_Diary.NP", "health", "healthCondition", String.Join(c_strSeparator, wStr))
        End With

        With DataGridView3
            ' Each custom item is stored as name/comment/checkbox value, for example
            ' "体脂肪/説明/True".
            SaveSetting("TALNOREL_Diary.NP", "health", "healthName1", .Item(0, 0).Value & c_strSeparator & .Item(1, 0).Value & c_strSeparator & .Item(2, 0).Value)
            SaveSetting("TALNOREL_Diary.NP", "health", "healthName2", .Item(0, 1).Value & c_strSeparator & .Item(1, 1).Value & c_strSeparator & .Item(2, 1).Value)
            SaveSetting("TALNOREL_Diary.NP", "health", "healthName3", .Item(0, 2).Value & c_strSeparator & .Item(1, 2).Value & c_strSeparator & .Item(2, 2).Value)
        End With

        SaveSetting("TALNOREL_Diary.NP", "health", "InitBloodTime1", ComboBox1.Text)
        SaveSetting("TALNOREL_Diary.NP", "health", "InitBloodTime2", ComboBox2.Text)
        SaveSetting("TALNOREL_Diary.NP", "health", "InitBloodTime3", ComboBox3.Text)

        SaveSetting("TALNOREL_Diary.NP", "health", "InitBloodMax", ComboBox4.Text)
        SaveSetting("TALNOREL_Diary.NP", "health", "InitBloodMin", ComboBox5.Text)
        SaveSetting("TALNOREL_Diary.NP", "health", "InitPulse", ComboBox6.Text)

        SaveSetting("TALNOREL_Diary.NP", "health", "InitWeight", ComboBox7.Text)
        SaveSetting("TALNOREL_Diary.NP", "health", "InitTaisibo", ComboBox8.Text)
        SaveSetting("TALNOREL_Diary.NP", "health", "InitTaion", ComboBox9.Text)

        Dim wArr() As String
        ' Builds one entry per slot, with "×" stored as "0". For example, slots "2","×","1" give
        ' "2/0/1".
        ReDim wArr(ComboBox10.GetUpperBound(0))
        For i = 0 To ComboBox10.GetUpperBound(0)
            wArr(i) = IIf(ComboBox10(i).Text = "×", "0", ComboBox10(i).Text)
        Next
        SaveSetting("TALNOREL_Diary.NP", "health", "CursorOrder", String.Join(c_strSeparator, wArr))

        SaveSetting("TALNOREL_Diary.NP", "health", "AutoUpdate", CheckBox1.Checked)
        ' Runs again after the writes, so the shared values match what was just saved.
        GetRegistrySub()

        tsSave.Enabled = False
        Return True

    End Function


    Private Sub ComboBox1_9_SelectedValueChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedValueChanged, ComboBox2.SelectedValueChanged, ComboBox3.SelectedValueChanged, ComboBox4.SelectedValueChanged, ComboBox5.SelectedValueChanged, ComboBox6.SelectedValueChanged, ComboBox7.SelectedValueChanged, ComboBox8.SelectedValueChanged, ComboBox9.SelectedValueChanged
        If LoadSw = True Then
            tsSave.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Set only while ComboBox10_SelectedValueChanged renumbers other slots. Setting their Text can
    ''' raise this same event again, and the flag keeps those nested calls from renumbering a second
    ''' time.
    ''' </summary>
    Private JumpSw As Boolean = False

    ''' <summary>
    ''' When CheckBox1 is checked, changing one slot shifts the numbers in the other slots to keep
    ''' the order consecutive. mPrevOrder holds each slot's number from before the change (0 for
    ''' "×") and is refreshed at the end of every call.
    ''' </summary>
    Private Sub ComboBox10_SelectedValueChanged(sender As Object, e As EventArgs) _
        Handles ComboBox10_00.SelectedValueChanged, ComboBox10_01.SelectedValueChanged, ComboBox10_02.SelectedValueChanged, ComboBox10_03.SelectedValueChanged, ComboBox10_04.SelectedValueChanged,
                 ComboBox10_05.SelectedValueChanged, ComboBox10_06.SelectedValueChanged, ComboBox10_07.SelectedValueChanged, ComboBox10_08.SelectedValueChanged, ComboBox10_09.SelectedValueChanged,
                 ComboBox10_10.SelectedValueChanged, ComboBox10_11.SelectedValueChanged, ComboBox10_12.SelectedValueChanged, ComboBox10_13.SelectedValueChanged, ComboBox10_14.SelectedValueChanged,
                 ComboBox10_15.SelectedValueChanged, ComboBox10_16.SelectedValueChanged, ComboBox10_17.SelectedValueChanged, ComboBox10_18.SelectedValueChanged, ComboBox10_19.SelectedValueChanged, ComboBox10_20.SelectedValueChanged, ComboBox10_21.SelectedValueChanged

        If LoadSw Then
            tsSave.Enabled = True

            If CheckBox1.Checked Then
                If JumpSw = False Then

                    JumpSw = True

                    Dim wCombo As ComboBox = CType(sender, ComboBox)

                    ' The slot index comes from the last two characters of the combo name. For
                    ' example, "ComboBox10_07" gives 7.
                    Dim wSelectIndex As Integer = CInt(wCombo.Name.Substring(wCombo.Name.Length - 2, 2))

                    ' The old position is read from mPrevOrder, the combo values as they stood
                    ' before this change, where 0 means "×".
                    Dim wSrc As Integer = mPrevOrder(wSelectIndex)
                    If wCombo.Text <> "×" Then
                        Dim wDst As Integer = wCombo.Text
                        ' A slot that was "×" and now takes a number shifts nothing.
                        If wSrc > 0 Then
                            ' Moving later: slots numbered above the old value and up to the new
                            ' value each move down one. Example: A=2, B=3, C=4, and A changes to
                            ' 4. Then B becomes 2 and C becomes 3.
                            If wSrc < wDst Then
                                For i = 0 To CursorOrder.GetUpperBound(0)
                                    If ComboBox10(i).Text <> "×" Then
                                        If i <> wSelectIndex AndAlso CInt(ComboBox10(i).Text) > wSrc AndAlso CInt(ComboBox10(i).Text) <= wDst Then
                                            ComboBox10(i).Text = (CInt(ComboBox10(i).Text) - 1).ToString
                                        End If
                                    End If
                                Next
                            ElseIf wSrc > wDst Then
                                For i = 0 To CursorOrder.GetUpperBound(0)
                                    If ComboBox10(i).Text <> "×" Then
                                        If i <> wSelectIndex AndAlso CInt(ComboBox10(i).Text) >= wDst AndAlso CInt(ComboBox10(i).Text) < wSrc Then
                                            ComboBox10(i).Text = (CInt(ComboBox10(i).Text) + 1).ToString
                                        End If
                                    End If
                                Next
                            End If
                        End If
                    Else
                        ' Clearing a slot to "×" closes the gap. Every other slot numbered at or
                        ' above the old value drops by one. For example, removing 2 turns 3 and 4
                        ' into 2 and 3.
                        If wSrc <> 0 Then
                            For i = 0 To CursorOrder.GetUpperBound(0)
                                If ComboBox10(i).Text <> "×" Then
                                    If i <> wSelectIndex AndAlso CInt(ComboBox10(i).Text) >= wSrc Then
                                        ComboBox10(i).Text = (CInt(ComboBox10(i).Text) - 1).ToString
                                    End If
                                End If
                            Next
                        End If
                    End If
                    JumpSw = False
                End If
            End If

            ' Records the current numbers as the "before" state for the next change. This runs
            ' whether or not renumbering took place.
            For k As Integer = 0 To ComboBox10.GetUpperBound(0)
                If Not Integer.TryParse(ComboBox10(k).Text, mPrevOrder(k)) Then mPrevOrder(k) = 0
            Next
        End If
    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        If LoadSw = True Then
            tsSave.Enabled = True
        End If
    End Sub


    ''' <summary>
    ''' Keeps a visible selection in only the grid that was clicked.
    ''' </summary>
    Private Sub DataGridView1_3_MouseDown(sender As Object, e As MouseEventArgs) Handles DataGridView1.MouseDown, DataGridView2.MouseDown, DataGridView3.MouseDown
        Select Case CType(sender, DataGridView).Name()
            Case "DataGridView1"
                DataGridView2.ClearSelection()
                DataGridView3.ClearSelection()
            Case "DataGridView2"
                DataGridView1.ClearSelection()
                DataGridView3.ClearSelection()
            Case "DataGridView3"
                DataGridView1.ClearSelection()
                DataGridView2.ClearSelection()
        End Select
    End Sub

    Public Sub DataGridView_EditingControlShowing(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs) _
        Handles DataGridView1.EditingControlShowing, DataGridView2.EditingControlShowing, DataGridView3.EditingControlShowing
        If TypeOf e.Control Is DataGridViewTextBoxEditingControl Then
            DGVTextBox = CType(e.Control, DataGridViewTextBoxEditingControl)
            Dim wDataGridView As DataGridView = sender
            ' Limits typed length only in DataGridView3: 10 characters for the item name and 20
            ' for its comment.
            If wDataGridView Is DataGridView3 Then
                Select Case wDataGridView.CurrentCell.OwningColumn.Index
                    Case 0
                        DGVTextBox.MaxLength = 10
                    Case 1
                        DGVTextBox.MaxLength = 20
                End Select
            End If
        End If
    End Sub

    Private Sub DGVTextBox_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles DGVTextBox.TextChanged
        If LoadSw Then
            tsSave.Enabled = True

            ' Leading spaces are dropped as typed. Trailing spaces are trimmed when the edit ends.
            Dim wText As String = LTrim(DGVTextBox.Text)
            wText = wText.Replace("/", "／")
            Dim r As New Regex("\t|\r\n|\r|\n")
            wText = r.Replace(wText, "")
            If wText <> DGVTextBox.Text Then
                ' Moves the caret back by the number of characters removed. Example: "a/b"
                ' followed by a tab, with the caret at 4, becomes "a／b" with the caret at 3.
                Dim wPos As Integer = Math.Max(0, DGVTextBox.SelectionStart - (DGVTextBox.Text.Length - wText.Length))
                ' Setting Text raises TextChanged again. The second pass finds nothing to change,
                ' so it stops there.
                DGVTextBox.Text = wText
                DGVTextBox.SelectionStart = Math.Min(wPos, wText.Length)
            End If
        End If
    End Sub

    Public Sub DataGridView1_CellEndEdit(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) _
        Handles DataGridView1.CellEndEdit, DataGridView2.CellEndEdit, DataGridView3.CellEndEdit
        Dim wGrid As DataGridView = CType(sender, DataGridView)
        If TypeOf wGrid.Item(e.ColumnIndex, e.RowIndex).Value Is String Then
            ' Trims trailing spaces only, because leading spaces were already removed while
            ' typing.
            wGrid.Item(e.ColumnIndex, e.RowIndex).Value = RTrim(CStr(wGrid.Item(e.ColumnIndex, e.RowIndex).Value))
        End If
        If DGVTextBox IsNot Nothing Then
            ' Releasing the editor detaches DGVTextBox_TextChanged until the next edit starts.
            DGVTextBox = Nothing
        End If
    End Sub

    Private Sub DataGridView3_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView3.CellValueChanged
        If LoadSw Then
            ' Only the checkbox column is handled here. Text columns enable tsSave through
            ' DGVTextBox_TextChanged.
            If e.ColumnIndex = 2 Then
                tsSave.Enabled = True
            End If
        End If
    End Sub

    Private Sub DataGridView3_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles DataGridView3.CurrentCellDirtyStateChanged
        ' Commits a checkbox click at once, so CellValueChanged fires without the user leaving the
        ' cell.
        If DataGridView3.CurrentCellAddress.X = 2 AndAlso DataGridView3.IsCurrentCellDirty Then
            DataGridView3.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    Private Sub ControlInitSub()

        Dim i As Integer

        For i = 0 To DataGridView1.RowCount - 1
            DataGridView1.Rows(i).Height = 20
            DataGridView1.Item(0, i).Value = healthDrug(i)
        Next

        For i = 0 To DataGridView2.RowCount - 1
            DataGridView2.Rows(i).Height = 20
            DataGridView2.Item(0, i).Value = healthCondition(i)
        Next

        For i = 0 To DataGridView3.RowCount - 1
            DataGridView3.Rows(i).Height = 20
            ' Each row shows one custom item: name, comment, and whether integers are used (in
            ' DataGridView3).
            DataGridView3.Item(0, i).Value = healthDataName(i)
            DataGridView3.Item(1, i).Value = healthDataComment(i)
            DataGridView3.Item(2, i).Value = healthDataSeisu(i)

            DataGridView3.Item(0, i).ToolTipText = "記録する項目を登録する。この項目はメインウィンドウの入力域に表示される。"
            DataGridView3.Item(1, i).ToolTipText = "項目の説明文を登録する。この項目はグラフ上に説明文として表示される。"
            DataGridView3.Item(2, i).ToolTipText = "チェックすると整数値を扱う（チェックしない場合は小数1位まで）"
        Next

        ComboBox1.Items.Clear()
        ComboBox2.Items.Clear()
        ComboBox3.Items.Clear()

        Dim h As Integer
        Dim m As Integer

        ' 24 hours times 6 ten-minute steps gives 144 entries, from "00:00" to "23:50".
        For h = 0 To 23
            For m = 0 To 50 Step 10
                ComboBox1.Items.Add(h.ToString("00") & ":" & m.ToString("00"))
                ComboBox2.Items.Add(h.ToString("00") & ":" & m.ToString("00"))
                ComboBox3.Items.Add(h.ToString("00") & ":" & m.ToString("00"))
            Next
        Next
        ' The stored time is set as Text, so it shows even when it is not one of the ten-minute
        ' entries.
        ComboBox1.Text = InitBloodTime1
        ComboBox2.Text = InitBloodTime2
        ComboBox3.Text = InitBloodTime3

        ComboBox4.Items.Clear()
        ' The combo ranges are 30–300 for the upper reading, and 30–200 for both the lower reading
        ' and the pulse.
        For i = 30 To 300
            ComboBox4.Items.Add(i.ToString("##0"))
        Next

        ComboBox5.Items.Clear()
        For i = 30 To 200
            ComboBox5.Items.Add(i.ToString("##0"))
        Next

        ComboBox4.Text = CStr(InitBloodMax)
        ComboBox5.Text = CStr(InitBloodMin)

        ComboBox6.Items.Clear()
        For i = 30 To 200
            ComboBox6.Items.Add(i.ToString("##0"))
        Next
        ComboBox6.Text = CStr(InitPulse)

        ComboBox7.Items.Clear()
        Dim wWeight As Single
        ' Entries run in 0.1 steps and are formatted to one decimal: weight 30–250 here, then 1–50
        ' and 30–43 for the next two combos.
        For wWeight = 30 To 250 Step 0.1F
            ComboBox7.Items.Add(wWeight.ToString("##0.0"))
        Next
        ComboBox7.Text = InitWeight.ToString("##0.0")

        ComboBox8.Items.Clear()
        Dim wTaisibo As Single
        For wTaisibo = 1 To 50 Step 0.1F
            ComboBox8.Items.Add(wTaisibo.ToString("##0.0"))
        Next
        ComboBox8.Text = InitTaisibo.ToString("##0.0")

        ComboBox9.Items.Clear()
        Dim wTaion As Single
        For wTaion = 30 To 43 Step 0.1F
            ComboBox9.Items.Add(wTaion.ToString("##0.0"))
        Next
        ComboBox9.Text = InitTaion.ToString("##0.0")

        ComboBox10(0) = ComboBox10_00
        ComboBox10(1) = ComboBox10_01
        ComboBox10(2) = ComboBox10_02
        ComboBox10(3) = ComboBox10_03
        ComboBox10(4) = ComboBox10_04
        ComboBox10(5) = ComboBox10_05
        ComboBox10(6) = ComboBox10_06
        ComboBox10(7) = ComboBox10_07
        ComboBox10(8) = ComboBox10_08
        ComboBox10(9) = ComboBox10_09
        ComboBox10(10) = ComboBox10_10
        ComboBox10(11) = ComboBox10_11
        ComboBox10(12) = ComboBox10_12
        ComboBox10(13) = ComboBox10_13
        ComboBox10(14) = ComboBox10_14
        ComboBox10(15) = ComboBox10_15
        ComboBox10(16) = ComboBox10_16
        ComboBox10(17) = ComboBox10_17
        ComboBox10(18) = ComboBox10_18
        ComboBox10(19) = ComboBox10_19
        ComboBox10(20) = ComboBox10_20
        ComboBox10(21) = ComboBox10_21

        For i = 0 To ComboBox10.GetUpperBound(0)
            ComboBox10(i).Items.Clear()
            ComboBox10(i).Items.Add("×")
            ' Each slot lists "×" and then the numbers 1 to 22, one for each slot.
            For j = 1 To ComboBox10.GetUpperBound(0) + 1
                ComboBox10(i).Items.Add(j)
            Next
            ' A stored 0 is shown as "×". The matching mPrevOrder entry is set at the same time,
            ' so the first user change has a "before" value.
            ComboBox10(i).Text = IIf(CursorOrder(i) = 0, "×", CursorOrder(i))
            If Not Integer.TryParse(ComboBox10(i).Text, mPrevOrder(i)) Then mPrevOrder(i) = 0
        Next

    End Sub

    ''' <summary>
    ''' Handles the same events as ToolStrip1_MouseEnter. It replaces the toolbar's own item tooltip
    ''' with a balloon that shows the button's tooltip text.
    ''' </summary>
    Private Sub ToolStrip8Button_MouseEnter(sender As Object, e As EventArgs) Handles tsSave.MouseEnter, tsExit.MouseEnter
        ToolStrip1.ShowItemToolTips = False
        ToolTip1.AutoPopDelay = 5000
        ToolTip1.IsBalloon = True
        ToolTip1.SetToolTip(ToolStrip1, sender.tooltiptext)
    End Sub

    Private Sub ToolStrip1_MouseMove(sender As Object, e As MouseEventArgs) Handles ToolStrip1.MouseMove
        ' Away from both buttons, the toolbar's own item tooltips come back and the balloon text
        ' is cleared.
        If ToolStrip1.GetItemAt(e.Location) IsNot tsSave AndAlso ToolStrip1.GetItemAt(e.Location) IsNot tsExit Then
            ToolStrip1.ShowItemToolTips = True
            ToolTip1.SetToolTip(ToolStrip1, "")
        End If
    End Sub

    Private Sub ToolTip1_Popup(sender As Object, e As PopupEventArgs) Handles ToolTip1.Popup
        ' Gives every balloon a fixed 500×50 size.
        e.ToolTipSize = New Size(500, 50)
    End Sub
End Class
End Namespace
