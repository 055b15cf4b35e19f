' Lets the user set graph ranges in two ways: three rows of free-text settings labelled from
' healthDataName, and six groups of four combo boxes holding Min, Max, SafeMin and SafeMax values
' for the fixed graphs. Load fills the combo boxes and rows from shared module-level values,
' builds the control arrays and leaves saving disabled. LoadSw stays False until Shown, so the
' combo change handlers ignore the values Load assigns. After that, any edit enables tsSave, which
' also serves as the unsaved-changes flag checked on closing. Saving validates the rows, writes
' them to the shared arrays and to VB settings storage, then calls RegistrySub3.
Option Explicit On

Imports LordaDor.NX
Imports LorraRia
Imports TRZR_Help.NX
Namespace TormeVex.NX


Public Class frmGraphCondition
    ''' <summary>
    ''' Gate for the combo SelectedValueChanged handlers. It is False while Load assigns initial
    ''' Text values, which can raise those events. Shown sets it True, so only later changes adjust
    ''' paired boxes and enable saving.
    ''' </summary>
    Dim LoadSw As Boolean = False
    ''' <summary>
    ''' Control arrays indexed 0 to 2, one slot per row. They stay Nothing until
    ''' ControlArrayDefineSub fills them from the designer controls, so any use before that call in
    ''' Load fails.
    ''' </summary>
    Dim ColorBtn(2) As System.Windows.Forms.Button
    Dim ClearBtn(2) As System.Windows.Forms.Button
    Dim Label2(2) As Label
    Dim Text1(2) As TextBox
    Dim Text2(2) As TextBox
    Dim Text3(2) As TextBox
    Dim Text4(2) As TextBox
    Private Sub FrmGraphCondition_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim AAA As New DarkMode           'ダークモード絡みの処理
        AAA.ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)

        CornerRoundSub(Me)

        ' Puts the form's right edge at the cursor's X and its bottom edge 30 pixels above the
        ' cursor. For example, a cursor at (800, 600) and a 400x300 form give location (400, 270).
        Me.Location = New Point(Cursor.Position.X - Me.Width, Cursor.Position.Y - Me.Height - 30)            '画面表示位置を指定

        ' Reparenting these controls onto PictureBox1 makes their Location values relative to it
        ' and draws them inside it.
        Label18.Parent = PictureBox1
        PictureBox2.Parent = PictureBox1

        ' Each call lists a range in steps, then shows the stored current value. For example, 40
        ' to 100 step 10 lists 40, 50, ... 100. The min and max lists overlap, and the paired
        ' change handlers keep min below max.
        Call ComboBoxInitSub1(ComboBox11, 40, 100, 10, GraphBloodMin)
        Call ComboBoxInitSub1(ComboBox12, 100, 200, 10, GraphBloodMax)
        Call ComboBoxInitSub1(ComboBox13, 60, 100, 5, GraphBloodSafeMin)
        Call ComboBoxInitSub1(ComboBox14, 100, 170, 5, GraphBloodSafeMax)
        Call ComboBoxInitSub1(ComboBox21, 50, 95, 5, GraphPulseMin)
        Call ComboBoxInitSub1(ComboBox22, 55, 100, 5, GraphPulseMax)
        Call ComboBoxInitSub1(ComboBox23, 50, 95, 5, GraphPulseSafeMin)
        Call ComboBoxInitSub1(ComboBox24, 55, 100, 5, GraphPulseSafeMax)
        Call ComboBoxInitSub1(ComboBox31, 34, 39, 1, GraphTaionMin)
        Call ComboBoxInitSub1(ComboBox32, 35, 40, 1, GraphTaionMax)
        Call ComboBoxInitSub1(ComboBox33, 34, 39, 1, GraphTaionSafeMin)
        Call ComboBoxInitSub1(ComboBox34, 35, 40, 1, GraphTaionSafeMax)
        Call ComboBoxInitSub1(ComboBox41, 25, 115, 5, GraphWeightMin)
        Call ComboBoxInitSub1(ComboBox42, 30, 120, 5, GraphWeightMax)
        Call ComboBoxInitSub1(ComboBox43, 25, 119, 1, GraphWeightSafeMin)
        Call ComboBoxInitSub1(ComboBox44, 26, 120, 1, GraphWeightSafeMax)
        Call ComboBoxInitSub1(ComboBox51, 10, 29, 1, GraphTaisiboMin)
        Call ComboBoxInitSub1(ComboBox52, 11, 50, 1, GraphTaisiboMax)
        Call ComboBoxInitSub1(ComboBox53, 10, 29, 1, GraphTaisiboSafeMin)
        Call ComboBoxInitSub1(ComboBox54, 11, 50, 1, GraphTaisiboSafeMax)
        Call ComboBoxInitSub1(ComboBox61, 10, 29, 1, GraphBMIMin)
        Call ComboBoxInitSub1(ComboBox62, 11, 30, 1, GraphBMIMax)
        Call ComboBoxInitSub1(ComboBox63, 10, 29, 1, GraphBMISafeMin)
        Call ComboBoxInitSub1(ComboBox64, 11, 30, 1, GraphBMISafeMax)


        ' Must run before the loop below, which indexes the arrays this call fills. It also
        ' attaches the Click and KeyDown handlers, so it must run only once per form instance.
        Call ControlArrayDefineSub()

        For i As Integer = 0 To 2
            Label2(i).Text = healthDataName(i)
            Text1(i).Text = ""
            Text2(i).Text = ""
            Text3(i).Text = ""
            Text4(i).Text = ""

            ' A row with no name is blanked and fully disabled, so it cannot receive input. The
            ' save code relies on this when it treats that row's text as empty.
            If healthDataName(i) = "" Then
                Text1(i).Enabled = False
                Text2(i).Enabled = False
                Text3(i).Enabled = False
                Text4(i).Enabled = False
                ColorBtn(i).Enabled = False
                ClearBtn(i).Enabled = False
            Else
                ' A stored pair of 0/0 means "not set" and is shown as blank boxes. The same rule
                ' holds for the lower/upper pair below.
                If healthDataMin(i) <> 0 Or healthDataMax(i) <> 0 Then
                    Text1(i).Text = CStr(healthDataMin(i))
                    Text2(i).Text = CStr(healthDataMax(i))
                End If
                If healthLLimit(i) <> 0 Or healthULimit(i) <> 0 Then
                    Text3(i).Text = CStr(healthLLimit(i))
                    Text4(i).Text = CStr(healthULimit(i))
                End If
                ' A stored color of 0 leaves the button's BackColor unchanged. ToOle gives 0 for
                ' black, so a saved black reads back as unset.
                If healthDataColor(i) <> 0 Then ColorBtn(i).BackColor = ColorTranslator.FromWin32(healthDataColor(i))
                Text1(i).Enabled = True
                Text2(i).Enabled = True
                Text3(i).Enabled = True
                Text4(i).Enabled = True
                ColorBtn(i).Enabled = True
                ClearBtn(i).Enabled = True
            End If
        Next
        Call ToolTipSub()
        ' Saving starts disabled, and only later edits enable it.
        tsSave.Enabled = False
        tsExit.Enabled = True
    End Sub
    Sub FrmGraphCondition_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Dim Grad As New Gradation

        ' Background painting is delegated to Gradation using the theme colors, and the object is
        ' released after each paint.
        Grad.ControlGradation(Me, e.Graphics, BaseMiddleColor, BaseLightColor, SystemColors.Control, 1)

        Grad = Nothing
    End Sub

    Private Sub PictureBox1_Paint(sender As Object, e As PaintEventArgs) Handles PictureBox1.Paint
        DrawGradationSub(PictureBox1, e.Graphics, BaseMiddleColor, BaseLightColor)
    End Sub

    Private Sub FrmGraphCondition_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' LoadSw turns on only here, after Load's combo assignments and the change events they
        ' raised are finished.
        Label18.Focus()
        LoadSw = True
    End Sub

    Private Sub frmGraphCondition_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' tsSave.Enabled is the dirty flag. Answering No cancels the close and keeps the form
        ' open. Answering Yes clears the flag, and the form then closes.
        If tsSave.Enabled = True Then
            If MsgBox("入力済みの値があります。登録しないで閉じても良いですか？", vbYesNo + vbQuestion, "徒然Diary.NX") = MsgBoxResult.No Then
                e.Cancel = True
                Return
            Else
                tsSave.Enabled = False
            End If
        End If
    End Sub

    Private Sub frmGraphCondition_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Closing through Close still runs FormClosing, so unsaved changes are still confirmed.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
            Return
        End If
    End Sub

    ''' <summary>
    ''' Each pair of handlers keeps one combo pair ordered. Changing the max box calls Sub1, which
    ''' raises max; changing the min box calls Sub2, which lowers min. The third argument is the
    ''' list's step, so the adjusted value stays on the list's grid when the other value is on it.
    ''' </summary>
    Private Sub ComboBox12_SelectedValueChanged(sender As Object, e As EventArgs) Handles ComboBox12.SelectedValueChanged
        Call SelectedvalueChangedSub1(ComboBox12, ComboBox11, 10)
    End Sub

    Private Sub ComboBox11_SelectedValueChanged(sender As Object, e As EventArgs) Handles ComboBox11.SelectedValueChanged
        Call SelectedvalueChangedSub2(ComboBox12, ComboBox11, 10)
    End Sub

    Private Sub ComboBox14_SelectedValueChanged(sender As Object, e As EventArgs) Handles ComboBox14.SelectedValueChanged
        Call SelectedvalueChangedSub1(ComboBox14, ComboBox13, 5)
    End Sub

    Private Sub ComboBox13_SelectedValueChanged(sender As Object, e As EventArgs) Handles ComboBox13.SelectedValueChanged
        Call SelectedvalueChangedSub2(ComboBox14, ComboBox13, 5)
    End Sub


    Private Sub ComboBox22_SelectedValueChanged(sender As Object, e As EventArgs) Handles ComboBox22.SelectedValueChanged
        Call SelectedvalueChangedSub1(ComboBox22, ComboBox21, 5)
    End Sub

    Private Sub ComboBox21_SelectedValueChanged(sender As Object, e As EventArgs) Handles ComboBox21.SelectedValueChanged
        Call SelectedvalueChangedSub2(ComboBox22, ComboBox21, 5)
    End Sub


    Private Sub ComboBox24_SelectedValueChanged(sender As Object, e As EventArgs) Handles ComboBox24.SelectedValueChanged
        Call SelectedvalueChangedSub1(ComboBox24, ComboBox23, 5)
    End Sub

    Private Sub ComboBox23_SelectedValueChanged(sender As Object, e As EventArgs) Handles ComboBox23.SelectedValueChanged
        Call SelectedvalueChangedSub2(ComboBox24, ComboBox23, 5)
    End Sub

    Private Sub ComboBox32_SelectedValueChanged(sender As Object, e As EventArgs) Handles ComboBox32.SelectedValueChanged
        Call SelectedvalueChangedSub1(ComboBox32, ComboBox31, 1)
    End Sub

    Private Sub ComboBox31_SelectedValueChanged(sender As Object, e As EventArgs) Handles ComboBox31.SelectedValueChanged
        Call SelectedvalueChangedSub2(ComboBox32, ComboBox31, 1)
    End Sub

    Private Sub ComboBox34_SelectedValueChanged(sender As Object, e As EventArgs) Handles ComboBox34.SelectedValueChanged
        Call SelectedvalueChangedSub1(ComboBox34, ComboBox33, 1)
    End Sub

    Private Sub ComboBox33_SelectedValueChanged(sender As Object, e As EventArgs) Handles ComboBox33.SelectedValueChanged
        Call SelectedvalueChangedSub2(ComboBox34, ComboBox33, 1)
    End Sub

    Private Sub ComboBox42_SelectedValueChanged(sender As Object, e As EventArgs) Handles ComboBox42.SelectedValueChanged
        Call SelectedvalueChangedSub1(ComboBox42, ComboBox41, 5)
    End Sub

    Private Sub ComboBox41_SelectedValueChanged(sender As Object, e As EventArgs) Handles ComboBox41.SelectedValueChanged
        Call SelectedvalueChangedSub2(ComboBox42, ComboBox41, 5)
    End Sub

    Private Sub ComboBox44_SelectedValueChanged(sender As Object, e As EventArgs) Handles ComboBox44.SelectedValueChanged
        Call SelectedvalueChangedSub1(ComboBox44, ComboBox43, 1)
    End Sub

    Private Sub ComboBox43_SelectedValueChanged(sender As Object, e As EventArgs) Handles ComboBox43.SelectedValueChanged
        Call SelectedvalueChangedSub2(ComboBox44, ComboBox43, 1)
    End Sub

    ''' <summary>
    ''' This handler is also wired to ComboBox61, so a change there applies the rule to the 51/52
    ''' pair as well. The next three handlers follow the same pattern with their 6x counterparts.
    ''' </summary>
    Private Sub ComboBox51_SelectedValueChanged(sender As Object, e As EventArgs) Handles ComboBox51.SelectedValueChanged, ComboBox61.SelectedValueChanged
        Call SelectedvalueChangedSub2(ComboBox52, ComboBox51, 1)
    End Sub

    Private Sub ComboBox52_SelectedValueChanged(sender As Object, e As EventArgs) Handles ComboBox52.SelectedValueChanged, ComboBox62.SelectedValueChanged
        Call SelectedvalueChangedSub1(ComboBox52, ComboBox51, 1)
    End Sub

    Private Sub ComboBox53_SelectedValueChanged(sender As Object, e As EventArgs) Handles ComboBox53.SelectedValueChanged, ComboBox63.SelectedValueChanged
        Call SelectedvalueChangedSub2(ComboBox54, ComboBox53, 1)
    End Sub

    Private Sub ComboBox54_SelectedValueChanged(sender As Object, e As EventArgs) Handles ComboBox54.SelectedValueChanged, ComboBox64.SelectedValueChanged
        Call SelectedvalueChangedSub1(ComboBox54, ComboBox53, 1)
    End Sub

    ''' <summary>
    ''' The Handles clause names ComboBox61 twice, so this runs twice per change. After the first
    ''' run the pair is already ordered, so the second run only re-enables saving.
    ''' </summary>
    Private Sub ComboBox61_SelectedValueChanged(sender As Object, e As EventArgs) Handles ComboBox61.SelectedValueChanged, ComboBox61.SelectedValueChanged
        Call SelectedvalueChangedSub2(ComboBox62, ComboBox61, 1)
    End Sub

    Private Sub ComboBox62_SelectedValueChanged(sender As Object, e As EventArgs) Handles ComboBox62.SelectedValueChanged, ComboBox62.SelectedValueChanged
        Call SelectedvalueChangedSub1(ComboBox62, ComboBox61, 1)
    End Sub

    Private Sub ComboBox63_SelectedValueChanged(sender As Object, e As EventArgs) Handles ComboBox63.SelectedValueChanged, ComboBox63.SelectedValueChanged
        Call SelectedvalueChangedSub2(ComboBox64, ComboBox63, 1)
    End Sub

    Private Sub ComboBox64_SelectedValueChanged(sender As Object, e As EventArgs) Handles ComboBox64.SelectedValueChanged, ComboBox64.SelectedValueChanged
        Call SelectedvalueChangedSub1(ComboBox64, ComboBox63, 1)
    End Sub

    ''' <summary>
    ''' Runs when the max box (Combo1) changes: if max is not above min (Combo2), max becomes max +
    ''' Atai. For example, min 100 with max set to 100 and step 10 gives max 110. Setting Text
    ''' raises another change event, which stops because the pair is now ordered. Both boxes must
    ''' hold integer text for CInt.
    ''' </summary>
    Private Sub SelectedvalueChangedSub1(ByRef Combo1 As ComboBox, ByRef Combo2 As ComboBox, Atai As Integer)

        ' Ignores the events raised while Load sets the initial values.
        If LoadSw = False Then Return

        If CInt(Combo1.Text) <= CInt(Combo2.Text) Then
            Combo1.Text = (CInt(Combo1.Text) + Atai).ToString("##0")
        End If
        ' Any change after load marks the form dirty, even when no adjustment was needed.
        tsSave.Enabled = True

    End Sub
    ''' <summary>
    ''' Runs when the min box (Combo2) changes: if min is not below max (Combo1), min becomes max -
    ''' Atai. For example, max 100 with min set to 100 and step 5 gives min 95. Max is never moved
    ''' here, so the new min yields to the existing max.
    ''' </summary>
    Private Sub SelectedvalueChangedSub2(ByRef Combo1 As ComboBox, ByRef Combo2 As ComboBox, Atai As Integer)

        If LoadSw = False Then Return

        If CInt(Combo1.Text) <= CInt(Combo2.Text) Then
            Combo2.Text = (CInt(Combo1.Text) - Atai).ToString("##0")
        End If
        tsSave.Enabled = True
    End Sub
    ''' <summary>
    ''' The four KeyDown handlers are attached in ControlArrayDefineSub rather than through Handles,
    ''' and all of them share TextDataCheckSub.
    ''' </summary>
    Private Sub Text1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Call TextDataCheckSub(e)
    End Sub

    Private Sub Text2_keyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Call TextDataCheckSub(e)
    End Sub
    Private Sub Text3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Call TextDataCheckSub(e)
    End Sub

    Private Sub Text4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Call TextDataCheckSub(e)
    End Sub
    ''' <summary>
    ''' カラー設定ボタン押下処理
    ''' </summary>
    Private Sub ColorBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Opens the color dialog seeded with the button's current color. Only a ResultPro of 1
        ' applies the new color and marks the form dirty. The button's BackColor holds the row's
        ' color until saving reads it.
        Dim CDC As New ColorDialogClass(CType(sender, System.Windows.Forms.Button).BackColor)

        If CDC.ResultPro = 1 Then
            CType(sender, System.Windows.Forms.Button).BackColor = CDC.newColorPro
            tsSave.Enabled = True
        End If

    End Sub
    Private Sub ClearBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim i As Integer

        ' The row index is the last character of the sender's control name, so clearBtn_2 gives 2.
        ' This relies on late binding of sender.name and on names ending in a single digit from 0
        ' to 2.
        i = CInt(Microsoft.VisualBasic.Right(CStr(sender.name), 1))
        If MsgBox("この行の内容をクリアしてもいいですか？", MsgBoxStyle.YesNo, "徒然Diary.NX") = MsgBoxResult.Yes Then
            Text1(i).Text = ""
            Text2(i).Text = ""
            Text3(i).Text = ""
            Text4(i).Text = ""
            ' Resets the color to the theme default. In dark mode that is black, whose OLE value 0
            ' is read back at load as no color.
            ColorBtn(i).BackColor = IIf(DarkMode, Color.Black, SystemColors.Control)
            ' Clearing counts as an edit, and saving the cleared row writes zeros for it.
            tsSave.Enabled = True
        End If

    End Sub


    Private Sub ToolStrip1_MouseEnter(sender As Object, e As EventArgs) Handles tsSave.MouseEnter, tsExit.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub ToolStrip1_MouseLeave(sender As Object, e As EventArgs) Handles tsSave.MouseLeave, tsExit.MouseLeave
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub ToolStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked
        ' Dispatches on each item's Name string, so renaming either item in the designer breaks
        ' this handler.
        Select Case e.ClickedItem.Name
            Case "tsExit"
                Me.Close()
                Return
            Case "tsSave"
                ' The function returns True on a validation error, not on success.
                Dim DataError As Boolean = DoDatacheckAndSave()

                If DataError = False Then
                    ' Clearing the dirty flag first stops FormClosing from asking about changes
                    ' that were just saved. On an error the form stays open with the error icons
                    ' showing.
                    tsSave.Enabled = False
                    Me.Close()
                End If
                Return
        End Select

    End Sub

    ''' <summary>
    ''' 入力データのチェック及び保存処理
    ''' </summary>
    Private Function DoDatacheckAndSave() As Boolean
        ' Every row is validated before anything is written, so one bad row leaves all shared
        ' values and settings untouched. All error icons attach to the row's min box. Each row
        ' reports only its first problem, because later checks are skipped once Chk is set.
        Dim DataError As Boolean = False
        Dim Chk As Boolean

        ErrorProvider1.BlinkStyle = ErrorBlinkStyle.AlwaysBlink
        For i As Integer = 0 To 2
            ErrorProvider1.SetIconAlignment(Text1(i), ErrorIconAlignment.MiddleLeft)   'エラーのアイコンは左側
            ErrorProvider1.SetIconPadding(Text1(i), 0)                                 '隙間なし
            ' Setting an empty message removes any icon left over from an earlier failed save.
            ErrorProvider1.SetError(Text1(i), "")                                      'エラーメッセージのクリア
            Chk = False

            ' Rows with no name, or with all four boxes empty, pass without checks.
            If healthDataName(i) <> "" Then
                If Text1(i).Text <> "" Or Text2(i).Text <> "" Or Text3(i).Text <> "" Or Text4(i).Text <> "" Then
                    ' Counts how many of min and max are filled. Fewer than two is an error; with
                    ' both filled, min must be strictly less than max, so 50 and 50 fails.
                    Select Case (If(Text1(i).Text <> "", 1, 0) + If(Text2(i).Text <> "", 1, 0))

                        Case 0, 1
                            ErrorProvider1.SetError(Text1(i), "最小値と最大値の入力は必須です")
                            Chk = True
                        Case 2
                            If CInt(Text1(i).Text) >= CInt(Text2(i).Text) Then
                                ErrorProvider1.SetError(Text1(i), "最小値＜最大値でなければなりません")
                                Chk = True
                            End If
                    End Select

                    If Chk = False Then
                        ' With neither lower nor upper filled the row passes, and with only one
                        ' filled it fails. With both, each must lie within min..max inclusive, and
                        ' lower must be strictly below upper. For example, with min 50 and max
                        ' 100, 60/90 passes, 40/90 fails on lower, and 60/60 fails on order.
                        Select Case (If(Text3(i).Text <> "", 1, 0) + If(Text4(i).Text <> "", 1, 0))
                            Case 1
                                ErrorProvider1.SetError(Text1(i), "下限値と上限値の入力が不完全です")
                                Chk = True
                            Case 2
                                If CInt(Text3(i).Text) < CInt(Text1(i).Text) OrElse CInt(Text3(i).Text) > CInt(Text2(i).Text) Then
                                    ErrorProvider1.SetError(Text1(i), "下限値は最小値と最大値の間でなければなりません")
                                    Chk = True
                                ElseIf CInt(Text4(i).Text) < CInt(Text1(i).Text) OrElse CInt(Text4(i).Text) > CInt(Text2(i).Text) Then
                                    ErrorProvider1.SetError(Text1(i), "上限値は最小値と最大値の間でなければなりません")
                                    Chk = True
                                ElseIf CInt(Text3(i).Text) >= CInt(Text4(i).Text) Then
                                    ErrorProvider1.SetError(Text1(i), "下限値＜上限値でなければなりません")
                                    Chk = True
                                End If

                        End Select
                    End If
                End If
            End If
            ' Chk is reset for each row, while DataError collects across rows, so every failing
            ' row still gets its icon.
            If Chk = True Then DataError = True
        Next

        If DataError = False Then
            For i As Integer = 0 To 2
                ' Validation ensures a row with any text has both min and max, and a filled lower
                ' implies a filled upper, so the CInt calls here never see an empty string. An
                ' all-blank row is stored as zeros, the not-set marker that Load understands.
                If Text1(i).Text <> "" Or Text2(i).Text <> "" Or Text3(i).Text <> "" Or Text4(i).Text <> "" Then
                    healthDataMin(i) = CInt(Text1(i).Text)
                    healthDataMax(i) = CInt(Text2(i).Text)
                    If Text3(i).Text <> "" Then
                        healthLLimit(i) = CInt(Text3(i).Text)
                        healthULimit(i) = CInt(Text4(i).Text)
                    Else
                        healthLLimit(i) = 0
                        healthULimit(i) = 0
                    End If
                Else
                    healthDataMin(i) = 0
                    healthDataMax(i) = 0
                    healthLLimit(i) = 0
                    healthULimit(i) = 0
                End If
                ' Color is stored for every row, blank or unnamed ones included, as the OLE value
                ' of the button's BackColor.
                healthDataColor(i) = ColorTranslator.ToOle(ColorBtn(i).BackColor)
            Next


            ' Each row is written as one slash-separated string of min/max/lower/upper/color, such
            ' as 50/100/60/90/255. The combo values are written as their displayed text without
            ' further checks.
            SaveSetting("TALNOREL_Diary.NP", "health", "healthData1", CStr(healthDataMin(0)) & "/" & CStr(healthDataMax(0)) & "/" & CStr(healthLLimit(0)) & "/" & CStr(healthULimit(0)) & "/" & CStr(healthDataColor(0)))
            SaveSetting("TALNOREL_Diary.NP", "health", "healthData2", CStr(healthDataMin(1)) & "/" & CStr(healthDataMax(1)) & "/" & CStr(healthLLimit(1)) & "/" & CStr(healthULimit(1)) & "/" & CStr(healthDataColor(1)))
            SaveSetting("TALNOREL_Diary.NP", "health", "healthData3", CStr(healthDataMin(2)) & "/" & CStr(healthDataMax(2)) & "/" & CStr(healthLLimit(2)) & "/" & CStr(healthULimit(2)) & "/" & CStr(healthDataColor(2)))
            SaveSetting("TALNOREL_Diary.NP", "health", "GraphBloodMin", ComboBox11.Text)
            SaveSetting("TALNOREL_Diary.NP", "health", "GraphBloodMax", ComboBox12.Text)
            SaveSetting("TALNOREL_Diary.NP", "health", "GraphBloodSafeMin", ComboBox13.Text)
            SaveSetting("TALNOREL_Diary.NP", "health", "GraphBloodSafeMax", ComboBox14.Text)
            SaveSetting("TALNOREL_Diary.NP", "health", "GraphPulseMin", ComboBox21.Text)
            SaveSetting("TALNOREL_Diary.NP", "health", "GraphPulseMax", ComboBox22.Text)
            SaveSetting("TALNOREL_Diary.NP", "health", "GraphPulseSafeMin", ComboBox23.Text)
            SaveSetting("TALNOREL_Diary.NP", "health", "GraphPulseSafeMax", ComboBox24.Text)
            SaveSetting("TALNOREL_Diary.NP", "health", "GraphTaionMin", ComboBox31.Text)
            SaveSetting("TALNOREL_Diary.NP", "health", "GraphTaionMax", ComboBox32.Text)
            SaveSetting("TALNOREL_Diary.NP", "health", "GraphTaionSafeMin", ComboBox33.Text)
            SaveSetting("TALNOREL_Diary.NP", "health", "GraphTaionSafeMax", ComboBox34.Text)
            SaveSetting("TALNOREL_Diary.NP", "health", "GraphWeightMin", ComboBox41.Text)
            SaveSetting("TALNOREL_Diary.NP", "health", "GraphWeightMax", ComboBox42.Text)
            SaveSetting("TALNOREL_Diary.NP", "health", "GraphWeightSafeMin", ComboBox43.Text)
            SaveSetting("TALNOREL_Diary.NP", "health", "GraphWeightSafeMax", ComboBox44.Text)
            SaveSetting("TALNOREL_Diary.NP", "health", "GraphTaisiboMin", ComboBox51.Text)
            SaveSetting("TALNOREL_Diary.NP", "health", "GraphTaisiboMax", ComboBox52.Text)
            SaveSetting("TALNOREL_Diary.NP", "health", "GraphTaisiboSafeMin", ComboBox53.Text)
            SaveSetting("TALNOREL_Diary.NP", "health", "GraphTaisiboSafeMax", ComboBox54.Text)
            SaveSetting("TALNOREL_Diary.NP", "health", "GraphBMIMin", ComboBox61.Text)
            SaveSetting("TALNOREL_Diary.NP", "health", "GraphBMIMax", ComboBox62.Text)
            SaveSetting("TALNOREL_Diary.NP", "health", "GraphBMISafeMin", ComboBox63.Text)
            SaveSetting("TALNOREL_Diary.NP", "health", "GraphBMISafeMax", ComboBox64.Text)

            ' Runs only after all settings are written, and is skipped along with them when
            ' validation fails.
            RegistrySub3()

        End If

        ' True means at least one row failed and nothing was saved.
        Return (DataError)

    End Function


    ''' <summary>
    ''' テキスト入力可能なキー入力だけを有効にする
    ''' </summary>
    ''' <param name="e">Keys値</param>
    Private Sub TextDataCheckSub(ByRef e As System.Windows.Forms.KeyEventArgs)
        ' Allows only Backspace, Delete, the top-row digits 0 to 9 and the Left/Right arrows, and
        ' these mark the form dirty. Every other key, including numeric keypad digits, is
        ' swallowed by setting both Handled and SuppressKeyPress, so no KeyPress follows.
        If (e.KeyValue = Keys.Back) OrElse
            (e.KeyValue = Keys.Delete) OrElse
            (e.KeyValue >= Keys.D0 AndAlso e.KeyValue <= Keys.D9) OrElse
            (e.KeyValue = Keys.Left OrElse e.KeyValue = Keys.Right) Then               'キー入力チェック
            tsSave.Enabled = True                                                      '入力済みの項目があるのでボタン有効化
        Else
            e.Handled = True
            e.SuppressKeyPress = True
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the list from FirstValue to LastValue inclusive in StepValue steps. It then sets
    ''' Text to CurValue even when that value is not in the list, so an off-step stored value is
    ''' still shown as it is.
    ''' </summary>
    Private Sub ComboBoxInitSub1(ByRef Combo1 As ComboBox, ByRef FirstValue As Integer, LastValue As Integer, StepValue As Integer, CurValue As Integer)

        Combo1.Items.Clear()                                                        'コンボボックスのクリア
        For i As Integer = FirstValue To LastValue Step StepValue
            Combo1.Items.Add(i.ToString("##0"))
        Next
        Combo1.Text = CStr(CurValue)

    End Sub
    Private Sub ToolTipSub()
        ' Each group copies the text set on its first control through GetToolTip, so changing the
        ' first message changes the whole group.
        ToolTip1.SetToolTip(Text1(0), "グラフの描画範囲を指定する")
        ToolTip1.SetToolTip(Text1(1), ToolTip1.GetToolTip(Text1(0)))
        ToolTip1.SetToolTip(Text1(2), ToolTip1.GetToolTip(Text1(0)))
        ToolTip1.SetToolTip(Text2(0), ToolTip1.GetToolTip(Text1(0)))
        ToolTip1.SetToolTip(Text2(1), ToolTip1.GetToolTip(Text1(0)))
        ToolTip1.SetToolTip(Text2(2), ToolTip1.GetToolTip(Text1(0)))

        ToolTip1.SetToolTip(Text3(0), "色分けする適正範囲を指定する")
        ToolTip1.SetToolTip(Text3(1), ToolTip1.GetToolTip(Text3(0)))
        ToolTip1.SetToolTip(Text3(2), ToolTip1.GetToolTip(Text3(0)))
        ToolTip1.SetToolTip(Text4(0), ToolTip1.GetToolTip(Text3(0)))
        ToolTip1.SetToolTip(Text4(1), ToolTip1.GetToolTip(Text3(0)))
        ToolTip1.SetToolTip(Text4(2), ToolTip1.GetToolTip(Text3(0)))

        ToolTip1.SetToolTip(ColorBtn(0), "グラフの描画色を指定する")
        ToolTip1.SetToolTip(ColorBtn(1), ToolTip1.GetToolTip(ColorBtn(0)))
        ToolTip1.SetToolTip(ColorBtn(2), ToolTip1.GetToolTip(ColorBtn(0)))

        ToolTip1.SetToolTip(ClearBtn(0), "この行の内容をクリアする")
        ToolTip1.SetToolTip(ClearBtn(1), ToolTip1.GetToolTip(ClearBtn(0)))
        ToolTip1.SetToolTip(ClearBtn(2), ToolTip1.GetToolTip(ClearBtn(0)))

    End Sub

    Private Sub ControlArrayDefineSub()
        'Buttonコントロール配列に追加
        ColorBtn(0) = colorBtn_0
        ColorBtn(1) = colorBtn_1
        ColorBtn(2) = colorBtn_2
        ' Handlers are attached here because the arrays are built at run time. All three buttons
        ' share one handler, which tells the rows apart by sender.
        AddHandler ColorBtn(0).Click, AddressOf ColorBtn_Click
        AddHandler ColorBtn(1).Click, AddressOf ColorBtn_Click
        AddHandler ColorBtn(2).Click, AddressOf ColorBtn_Click

        'Buttonコントロール配列に追加
        ClearBtn(0) = clearBtn_0
        ClearBtn(1) = clearBtn_1
        ClearBtn(2) = clearBtn_2
        AddHandler ClearBtn(0).Click, AddressOf ClearBtn_Click
        AddHandler ClearBtn(1).Click, AddressOf ClearBtn_Click
        AddHandler ClearBtn(2).Click, AddressOf ClearBtn_Click

        'Labelコントロール配列に追加
        Label2(0) = Label2_0
        Label2(1) = Label2_1
        Label2(2) = Label2_2

        'Textコントロール配列に追加
        Text1(0) = Text1_0
        Text1(1) = Text1_1
        Text1(2) = Text1_2
        AddHandler Text1(0).KeyDown, AddressOf Text1_KeyDown
        AddHandler Text1(1).KeyDown, AddressOf Text1_KeyDown
        AddHandler Text1(2).KeyDown, AddressOf Text1_KeyDown

        Text2(0) = Text2_0
        Text2(1) = Text2_1
        Text2(2) = Text2_2
        AddHandler Text2(0).KeyDown, AddressOf Text2_keyDown
        AddHandler Text2(1).KeyDown, AddressOf Text2_keyDown
        AddHandler Text2(2).KeyDown, AddressOf Text2_keyDown

        Text3(0) = Text3_0
        Text3(1) = Text3_1
        Text3(2) = Text3_2
        AddHandler Text3(0).KeyDown, AddressOf Text3_KeyDown
        AddHandler Text3(1).KeyDown, AddressOf Text3_KeyDown
        AddHandler Text3(2).KeyDown, AddressOf Text3_KeyDown

        Text4(0) = Text4_0
        Text4(1) = Text4_1
        Text4(2) = Text4_2
        AddHandler Text4(0).KeyDown, AddressOf Text4_KeyDown
        AddHandler Text4(1).KeyDown, AddressOf Text4_KeyDown
        AddHandler Text4(2).KeyDown, AddressOf Text4_KeyDown


    End Sub

    ''MouseHover時の表示ポジション指定
    Private Sub ToolStrip1_MouseEnter_ToolTip(sender As Object, e As EventArgs) Handles tsExit.MouseEnter, tsSave.MouseEnter
        ' This runs alongside ToolStrip1_MouseEnter on the same events. It shows a balloon tooltip
        ' for 5 seconds at the cursor's X and 30 pixels above the strip's top, reading the item's
        ' ToolTipText through late binding. The strip's own item tooltips are turned off first so
        ' they do not appear as well.
        Dim ptLocation As New Point(ToolStrip1.PointToClient(Cursor.Position).X, -30)
        ToolStrip1.ShowItemToolTips = False                  'デフォルトのツールチップを非表示にする
        ToolTip1.IsBalloon = True
        ToolTip1.Show(sender.tooltiptext, ToolStrip1, ptLocation, 5000)
    End Sub

    'MouseHoverのやめる
    Private Sub ToolStrip1_MouseMove(sender As Object, e As MouseEventArgs) Handles ToolStrip1.MouseMove
        ' Once the pointer is over neither item, or over no item at all, the strip's default item
        ' tooltips are restored and the balloon text on the strip is cleared.
        If ToolStrip1.GetItemAt(e.Location) IsNot tsExit AndAlso ToolStrip1.GetItemAt(e.Location) IsNot tsSave Then
            ToolStrip1.ShowItemToolTips = True
            ToolTip1.SetToolTip(ToolStrip1, "")
        End If
    End Sub


    Private Sub ToolTip1_Popup(sender As Object, e As PopupEventArgs) Handles ToolTip1.Popup
        ' Forces every ToolTip1 popup, including the text box and button tips set in ToolTipSub,
        ' to 500x50 pixels.
        e.ToolTipSize = New Size(500, 50)
    End Sub
End Class
End Namespace
