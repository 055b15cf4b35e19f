' Lets the user edit three saved font combinations, each made of a face, a size,
' bold/italic/underline/strikeout flags and a color, and stores each one as a slash-separated
' string under the keys Font1 to Font3 through GetSetting/SaveSetting. On Load,
' ControlArrayCreateSub clones the designer's row-0 controls into rows 1 and 2, and each saved
' string is split into FontData and pushed into the combo boxes, the toggle buttons, the color
' button and the preview label. A toggle button keeps its on/off state in BackColor (Orange is on,
' White is off), so the save code and the preview rebuild read the state back from those colors.
' The shared handlers take the row index from the last character of the control's Name, rebuild
' that row's preview, show the reset link when the row differs from the default, and enable
' tsSave, which FormClosing reads as the unsaved-changes flag.
Option Explicit On
Imports System.Drawing
Imports System.Drawing.Color
Namespace VelbeVan.NX

Public Class frmOneTouchFont
    ''' <summary>
    ''' Stays False until Shown fires, so the SelectedIndexChanged events raised while Load fills
    ''' the combo boxes neither rebuild the preview nor mark the form as changed.
    ''' </summary>
    Private LoadSw As Boolean = False
    Private GroupBox1() As GroupBox = New GroupBox(2) {}
    Private ComboBox1() As ComboBox = New ComboBox(2) {}
    Private ComboBox2() As ComboBox = New ComboBox(2) {}
    Private BBtn() As Button = New Button(2) {}
    Private IBtn() As Button = New Button(2) {}
    Private UBtn() As Button = New Button(2) {}
    Private XBtn() As Button = New Button(2) {}
    Private ColorBtn() As Button = New Button(2) {}
    Private Label1() As Label = New Label(2) {}
    Private Label2() As Label = New Label(2) {}
    Private LinkLabel1() As LinkLabel = New LinkLabel(2) {}
    ''' <summary>
    ''' One row per combination, with fields in the order of the saved string: 0 face name, 1 size,
    ''' 2 to 5 the bold/italic/underline/strikeout flags as "0" or "1", 6 the color as a Win32 color
    ''' value.
    ''' </summary>
    Private FontData(2, 6) As String

    Public Sub New()
        InitializeComponent()
        ' The form is shown modally from the constructor, so `New frmOneTouchFont` does not return
        ' until the dialog has closed.
        ShowDialog()
    End Sub

    Private Sub frmOneTouchFont_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CommonRegistrySub()
        CommonInitializeSub(Me)
        ' Falls back to the current designer position when no position is saved; the returned
        ' string is converted implicitly to an integer.
        Me.Left = GetSetting("TALNOREL_Diary.NP",
                                 "OneTouchFont",
                                 "MeLeft",
                                 Me.Left)
        Me.Top = GetSetting("TALNOREL_Diary.NP",
                            "OneTouchFont",
                            "MeTop",
                            Me.Top)
        ' Must run before anything indexes the control arrays, because elements 1 and 2 stay
        ' Nothing until it creates them.
        ControlArrayCreateSub()

        DarkMode = GetSetting("TALNOREL_Diary.NP", "StartUp", "DarkMode", "False")
        Dim DarkModeClass As New LorraRia.DarkMode
        DarkModeClass.ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)
        ' Set to White after the theme call because White is the "off" value that the save,
        ' preview and default checks compare against.
        For i As Integer = 0 To 2
            BBtn(i).BackColor = White
            IBtn(i).BackColor = White
            UBtn(i).BackColor = White
            XBtn(i).BackColor = White
        Next i

        If DarkMode = True Then
            ColorBtn(0).FlatStyle = FlatStyle.Standard
            ColorBtn(1).FlatStyle = FlatStyle.Standard
            ColorBtn(2).FlatStyle = FlatStyle.Standard
        End If
        BackColor = IIf(DarkMode = True,
                        BaseMiddleColor,
                        BaseLightColor)

        '徒然Diary.NXフォント保存
        Dim Font1 As String() = GetSetting("TALNOREL_Diary.NP",
                                           "OneTouchFont",
                                           "Font1",
                                           fontName1 & "/" & fontSize1 & "/0/0/0/0/" & ColorTranslator.ToWin32(black)).Split("/")
        ' When nothing is saved, the default string gives the default face and size, four "0"
        ' flags and black, so every row starts as the default font.
        For i As Integer = 0 To Font1.GetUpperBound(0)
            FontData(0, i) = Font1(i)
        Next i

        Dim Font2 As String() = GetSetting("TALNOREL_Diary.NP",
                                           "OneTouchFont",
                                           "Font2",
                                           fontName1 & "/" & fontSize1 & "/0/0/0/0/" & ColorTranslator.ToWin32(black)).Split("/")
        For i As Integer = 0 To Font2.GetUpperBound(0)
            FontData(1, i) = Font2(i)
        Next i

        Dim Font3 As String() = GetSetting("TALNOREL_Diary.NP",
                                           "OneTouchFont",
                                           "Font3",
                                           fontName1 & "/" & fontSize1 & "/0/0/0/0/" & ColorTranslator.ToWin32(black)).Split("/")
        For i As Integer = 0 To Font3.GetUpperBound(0)
            FontData(2, i) = Font3(i)
        Next i

        For i As Integer = 0 To 2
            ComboBox1(i).Text = FontData(i, 0)
            ComboBox2(i).Text = FontData(i, 1)
            ' Compares a string with the number 1 through implicit conversion, so only a stored
            ' "1" turns the button Orange.
            If FontData(i, 2) = 1 Then
                BBtn(i).BackColor = Orange
            End If
            If FontData(i, 3) = 1 Then
                IBtn(i).BackColor = Orange
            End If
            If FontData(i, 4) = 1 Then
                UBtn(i).BackColor = Orange
            End If
            If FontData(i, 5) = 1 Then
                XBtn(i).BackColor = Orange
            End If
            ColorBtn(i).BackColor = ColorTranslator.FromWin32(FontData(i, 6))

            ' Label2 always shows the default font as a reference; TextTopComp centres it
            ' vertically on the row's color button.
            Label2(i).Font = New Font(fontName1, fontSize1)
            Label2(i).Top = TextTopComp(Label2(i), ColorBtn(i))

            ' CInt rounds a fractional stored size before the Font is built.
            Label1(i).Font = New Font(FontData(i, 0),
                                      CInt(FontData(i, 1)))
            ' Each flag ORs its style into the current Font.Style and builds a new Font, so
            ' several flags combine, for example Bold then Italic gives Bold|Italic.
            If FontData(i, 2) = 1 Then
                Label1(i).Font = New Font(Label1(i).Font, Label1(i).Font.Style Or FontStyle.Bold)
            End If
            If FontData(i, 3) = 1 Then
                Label1(i).Font = New Font(Label1(i).Font, Label1(i).Font.Style Or FontStyle.Italic)
            End If
            If FontData(i, 4) = 1 Then
                Label1(i).Font = New Font(Label1(i).Font, Label1(i).Font.Style Or FontStyle.Underline)
            End If
            If FontData(i, 5) = 1 Then
                Label1(i).Font = New Font(Label1(i).Font, Label1(i).Font.Style Or FontStyle.Strikeout)
            End If
            Label1(i).ForeColor = ColorTranslator.FromWin32(FontData(i, 6))
            ' Only the preview text turns gray in dark mode; ColorBtn keeps the real color, so
            ' black is still what gets saved.
            If DarkMode = True AndAlso Label1(i).ForeColor = Black Then
                Label1(i).ForeColor = Gray
            End If
            ' Places the custom-font preview directly after the default sample so the two can be
            ' compared side by side.
            Label1(i).Left = Label2(i).Right
            Label1(i).Top = TextTopComp(Label1(i), ColorBtn(i))

            ToolTip1.SetToolTip(Label2(i), "デフォルトフォントのテキストです")
            ToolTip1.SetToolTip(Label1(i), "組み合わせフォントを設定したテキストです")
        Next i

        ' The lists are filled after Text was first set, and Text is assigned again afterwards so
        ' the saved value is reapplied against the new item list.
        For i As Integer = 0 To 2
            ComboBox1(i).Items.Clear()
            Dim ff As FontFamily
            For Each ff In FontFamily.Families
                ' Only families that offer the Regular style are listed, because Label1FontSetSub
                ' builds the Font from the name with the default style.
                If ff.IsStyleAvailable(FontStyle.Regular) Then
                    ComboBox1(i).Items.Add(ff.Name)
                End If
            Next ff
            ComboBox1(i).Text = FontData(i, 0)

            ComboBox2(i).Items.Clear()
            ' Sizes 8 to 18 are offered, but the text can be typed freely, which is why the other
            ' checks guard the size with IsNumeric.
            For j = 8 To 18
                ComboBox2(i).Items.Add(j)
            Next j
            ComboBox2(i).Text = FontData(i, 1)
        Next i

        For i As Integer = 0 To 2
            ' The reset link is hidden only when every field of the row equals the default face,
            ' size, no style flags and black; LinkLabelVisibleSub runs the same test on the live
            ' controls after edits.
            If FontData(i, 0) = fontName1 AndAlso
                 CInt(FontData(i, 1)) = fontSize1 AndAlso
                 FontData(i, 2) = "0" AndAlso
                 FontData(i, 3) = "0" AndAlso
                 FontData(i, 4) = "0" AndAlso
                 FontData(i, 5) = "0" AndAlso
                 ColorTranslator.FromWin32(FontData(i, 6)) = Black Then
                LinkLabel1(i).Visible = False
            Else
                LinkLabel1(i).Visible = True
            End If
        Next i

        ' Nothing has changed yet, and a disabled tsSave is how FormClosing knows there is nothing
        ' to warn about.
        tsSave.Enabled = False
    End Sub

    Private Sub Panel1_Paint(sender As Object, e As PaintEventArgs) Handles Panel1.Paint
        'グラデーション
        Dim GradientClass As New LorraRia.Gradation
        ' The last argument is 3 in dark mode and 1 otherwise.
        GradientClass.ControlGradation(Panel1, e.Graphics, BaseMiddleColor, BaseLightColor, SystemColors.Control, IIf(DarkMode = True, 3, 1))

        ' A 5-pixel line in the form's back color is drawn along the panel's bottom edge so the
        ' panel blends into the form.
        Using p As Pen = New Pen(Me.BackColor, 5)
            e.Graphics.DrawLine(p, New Point(0, Panel1.Height), New Point(Panel1.Width, Panel1.Height))
        End Using
    End Sub

    Private Sub frmOneTouchFont_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        LoadSw = True
    End Sub

    ''' <summary>
    ''' The same three MouseEnter events are also handled by ToolStrip1Button_MouseEnter, so both
    ''' handlers run.
    ''' </summary>
    Private Sub ToolStrip1_MouseEnter(sender As Object, e As EventArgs) Handles tsHelp.MouseEnter, tsSave.MouseEnter, tsExit.MouseEnter
        Cursor = Cursors.Hand
    End Sub
    Private Sub ToolStrip1_MouseLeave(sender As Object, e As EventArgs) Handles tsHelp.MouseLeave, tsSave.MouseLeave, tsExit.MouseLeave
        Cursor = Cursors.Default
    End Sub

    Private Sub ToolStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked
        Select Case e.ClickedItem.Name
            Case "tsExit"
                Me.Close()
            Case "tsSave"
                For i As Integer = 0 To 2
                    ' If the size text is not numeric, the preview's current size is used, rounded
                    ' by CInt; for example 10.5 becomes 10 because CInt rounds to even. A finished
                    ' entry looks like "face/12/1/0/0/0/color".
                    Dim Item As String = ComboBox1(i).Text & "/" & If(IsNumeric(ComboBox2(i).Text), ComboBox2(i).Text, CStr(CInt(Label1(i).Font.Size))) & "/"
                    ' Any BackColor other than White counts as "on" and is written as 1.
                    If BBtn(i).BackColor = White Then
                        Item += "0/"
                    Else
                        Item += "1/"
                    End If
                    If IBtn(i).BackColor = White Then
                        Item += "0/"
                    Else
                        Item += "1/"
                    End If
                    If UBtn(i).BackColor = White Then
                        Item += "0/"
                    Else
                        Item += "1/"
                    End If
                    If XBtn(i).BackColor = White Then
                        Item += "0/"
                    Else
                        Item += "1/"
                    End If
                    Item += ColorTranslator.ToWin32(ColorBtn(i).BackColor).ToString
                    ' Rows 0 to 2 are written to the keys Font1 to Font3.
                    SaveSetting("TALNOREL_Diary.NP", "OneTouchFont", "Font" & (i + 1).ToString, Item)
                Next i
                ' Disabled before Close so that FormClosing sees no unsaved changes and does not
                ' prompt.
                tsSave.Enabled = False
                Me.Close()
            Case "tsHelp"
                ' The help form is shown modeless and owned by this form; FormClosing closes it
                ' when this form closes.
                Dim fh As New TRZR_Help.NX.frmHelp
                fh.cmdLinkAddress = "Benri.htm#0005"
                fh.Show(Me)
            Case Else
        End Select
    End Sub

    Private Sub frmOneTouchFont_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub frmOneTouchFont_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Prompts only when there are unsaved edits. Answering No cancels the close and also skips
        ' saving the window position.
        If tsSave.Enabled = True Then
            If MsgBox("更新を無視して閉じてもいいですか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "徒然Diary.NX") = MsgBoxResult.No Then
                e.Cancel = True
                Exit Sub
            End If
        End If

        SaveSetting("TALNOREL_Diary.NP",
                    "OneTouchFont",
                    "MeLeft",
                    Me.Left)
        SaveSetting("TALNOREL_Diary.NP",
                    "OneTouchFont",
                    "MeTop",
                    Me.Top)

        ' Exit Sub stops right after the first help form is closed, so the loop never goes on
        ' enumerating OpenForms after it has changed.
        For Each f As Form In Application.OpenForms
            If f.Name = "frmHelp" Then
                f.Close()
                Exit Sub
            End If
        Next
    End Sub

    Private Sub Font_SelectedIndexChanged(sender As Object, e As EventArgs)
        If LoadSw = True Then
            ' Right(Name, 1) gives the row digit, which is converted implicitly to an integer;
            ' this works only while every wired control's Name ends in its row number, as the
            ' names set in ControlArrayCreateSub do.
            Dim Idx As Integer = Microsoft.VisualBasic.Right(sender.name, 1)
            Label1FontSetSub(Idx)
            Label1PosSetSub(Idx)
            LinkLabelVisibleSub(Idx)
            tsSave.Enabled = True
            tsSave.Select()
        End If
    End Sub

    ''' <summary>
    ''' Each click flips the button between White and Orange. Clicks come only from the user, so
    ''' unlike the combo handler there is no LoadSw check.
    ''' </summary>
    Private Sub FontBtn_Click(sender As Object, e As EventArgs)
        CType(sender, Button).BackColor = IIf(CType(sender, Button).BackColor = White,
                                              Orange,
                                              White)
        Dim Idx As Integer = Microsoft.VisualBasic.Right(sender.name, 1)
        Label1FontSetSub(Idx)
        Label1PosSetSub(Idx)
        LinkLabelVisibleSub(Idx)
        tsSave.Enabled = True
        tsSave.Select()
    End Sub

    Private Sub Label1FontSetSub(ByVal Idx As Integer)
        ' A non-numeric size text keeps the preview's current size. The style flags are then
        ' reapplied from the button colors, because a new Font made from a name starts with the
        ' regular style.
        Label1(Idx).Font = New Font(ComboBox1(Idx).Text,
                                    If(IsNumeric(ComboBox2(Idx).Text), CInt(ComboBox2(Idx).Text), Label1(Idx).Font.Size))
        If BBtn(Idx).BackColor = Orange Then
            Label1(Idx).Font = New Font(Label1(Idx).Font, Label1(Idx).Font.Style Or FontStyle.Bold)
        End If
        If IBtn(Idx).BackColor = Orange Then
            Label1(Idx).Font = New Font(Label1(Idx).Font, Label1(Idx).Font.Style Or FontStyle.Italic)
        End If
        If UBtn(Idx).BackColor = Orange Then
            Label1(Idx).Font = New Font(Label1(Idx).Font, Label1(Idx).Font.Style Or FontStyle.Underline)
        End If
        If XBtn(Idx).BackColor = Orange Then
            Label1(Idx).Font = New Font(Label1(Idx).Font, Label1(Idx).Font.Style Or FontStyle.Strikeout)
        End If
    End Sub

    ''' <summary>
    ''' Rerun after each font change because the label's height changes, which moves its centred
    ''' Top.
    ''' </summary>
    Private Sub Label1PosSetSub(ByVal Idx As Integer)
        Label1(Idx).Left = Label2(Idx).Right
        Label1(Idx).Top = TextTopComp(Label1(Idx), ColorBtn(Idx))
    End Sub

    ''' <summary>
    ''' The row color and the preview change only when ResultPro is 1; any other result leaves
    ''' everything as it was.
    ''' </summary>
    Private Sub ColorBtn_Click(sender As Object, e As EventArgs)
        Dim Idx As Integer = Microsoft.VisualBasic.Right(sender.name, 1)
        Dim fm As New LorraRia.ColorDialogClass(CType(sender, Button).BackColor)
        If fm.ResultPro = 1 Then
            CType(sender, Button).BackColor = fm.newColorPro
            Label1(Idx).ForeColor = fm.newColorPro
            LinkLabelVisibleSub(Idx)
            tsSave.Enabled = True
            tsSave.Select()
        End If
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)
        If MsgBox("デフォルトのフォントに戻してもいいですか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "徒然Diary.NX") = MsgBoxResult.No Then
            Exit Sub
        Else
            Dim Idx As Integer = Microsoft.VisualBasic.Right(sender.name, 1)
            ' The handlers are detached so that setting Text below does not rebuild the preview
            ' while the buttons still hold their old colors; they are attached again at the end.
            RemoveHandler ComboBox1(Idx).SelectedIndexChanged, AddressOf Font_SelectedIndexChanged
            RemoveHandler ComboBox2(Idx).SelectedIndexChanged, AddressOf Font_SelectedIndexChanged
            ComboBox1(Idx).Text = fontName1
            ' fontSize1 is assigned to Text through implicit conversion.
            ComboBox2(Idx).Text = fontSize1
            BBtn(Idx).BackColor = White
            IBtn(Idx).BackColor = White
            UBtn(Idx).BackColor = White
            XBtn(Idx).BackColor = White
            ColorBtn(Idx).BackColor = Black
            Label1(Idx).Font = New Font(fontName1, fontSize1)
            Label1(Idx).ForeColor = If(DarkMode = True,
                                       Gray,
                                       Black)
            Label1PosSetSub(Idx)
            LinkLabel1(Idx).Visible = False
            LinkLabel1(Idx).ForeColor = Black

            tsSave.Enabled = True
            tsSave.Select()
            AddHandler ComboBox1(Idx).SelectedIndexChanged, AddressOf Font_SelectedIndexChanged
            AddHandler ComboBox2(Idx).SelectedIndexChanged, AddressOf Font_SelectedIndexChanged
        End If
    End Sub

    Private Function TextHeightComp(ByVal txt As String,
                                    ByVal fnt As Font) As Integer
        ' Measures on a throwaway bitmap. The second measurement uses GenericTypographic and the
        ' width found by the first, which drops the padding the default MeasureString adds but
        ' keeps the same line breaks, so the returned height is closer to the glyph height.
        Dim bmp As New Bitmap(30, 500)
        Dim g As Graphics = Graphics.FromImage(bmp)
        Dim Size1 As SizeF = g.MeasureString(txt, fnt)
        Dim Size2 As SizeF = g.MeasureString(txt, fnt, CInt(Size1.Width), StringFormat.GenericTypographic)
        bmp.Dispose()
        g.Dispose()
        Return CInt(Size2.Height)
    End Function

    Private Function TextTopComp(ByVal Lbl As Label,
                                 ByVal ColorBtn As Button) As Integer
        Dim h As Integer = TextHeightComp(Lbl.Text, Lbl.Font)
        ' Centres the text on the button. For example, text height 20 and button height 24 give
        ' (20 - 24) \ 2 = -2 and Mrg = 22, so Top = Bottom - 22 = button Top + 2, leaving 2 pixels
        ' above and below the text.
        Dim Mrg As Integer = h - (h - ColorBtn.Height) \ 2

        Return ColorBtn.Bottom - Mrg
    End Function

    Private Sub LinkLabelVisibleSub(ByVal Idx As Integer)
        ' AndAlso short-circuits, so CInt runs only after IsNumeric has passed on the size text.
        If ComboBox1(Idx).Text = fontName1 AndAlso
                IsNumeric(ComboBox2(Idx).Text) AndAlso
                CInt(ComboBox2(Idx).Text) = fontSize1 AndAlso
                BBtn(Idx).BackColor = White AndAlso
                IBtn(Idx).BackColor = White AndAlso
                UBtn(Idx).BackColor = White AndAlso
                XBtn(Idx).BackColor = White AndAlso
                ColorBtn(Idx).BackColor = Black Then
            LinkLabel1(Idx).Visible = False
        Else
            LinkLabel1(Idx).Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Row 0 uses the designer controls; rows 1 and 2 get new controls inside their own group box,
    ''' copying row 0's size and its position within the group box. The group boxes are stacked 82
    ''' pixels apart.
    ''' </summary>
    Private Sub ControlArrayCreateSub()
        GroupBox1(0) = GroupBox1_0
        For i As Integer = 1 To 2
            GroupBox1(i) = New GroupBox
            Me.Controls.Add(GroupBox1(i))
            GroupBox1(i).BackColor = Transparent
            GroupBox1(i).Size = GroupBox1(0).Size
            GroupBox1(i).Location = New Point(GroupBox1(0).Left,
                                               GroupBox1(i - 1).Top + 82)
        Next i
        ' Only the new group boxes get titles here; row 0 keeps its designer title.
        GroupBox1(1).Text = "組み合わせフォント（2）"
        GroupBox1(2).Text = "組み合わせフォント（3）"

        ComboBox1(0) = ComboBox1_0
        For i As Integer = 1 To 2
            ComboBox1(i) = New ComboBox
            GroupBox1(i).Controls.Add(ComboBox1(i))
            ComboBox1(i).Name = "ComboBox1_" & i
            ComboBox1(i).Size = ComboBox1(0).Size
            ComboBox1(i).Location = ComboBox1(0).Location
        Next i

        ComboBox2(0) = ComboBox2_0
        For i As Integer = 1 To 2
            ComboBox2(i) = New ComboBox
            GroupBox1(i).Controls.Add(ComboBox2(i))
            ComboBox2(i).Name = "ComboBox2_" & i
            ComboBox2(i).Size = ComboBox2(0).Size
            ComboBox2(i).Location = New Point(ComboBox2(0).Left, ComboBox2(i - 1).Top)
        Next i

        BBtn(0) = BBtn_0
        For i As Integer = 1 To 2
            BBtn(i) = New Button
            GroupBox1(i).Controls.Add(BBtn(i))
            BBtn(i).Name = "BBtn_" & i
            BBtn(i).Cursor = Cursors.Hand
            BBtn(i).Image = BBtn(0).Image
            BBtn(i).Size = BBtn(0).Size
            BBtn(i).BackColor = White
            BBtn(i).Location = New Point(BBtn(0).Left, BBtn(i - 1).Top)
        Next i

        IBtn(0) = IBtn_0
        For i As Integer = 1 To 2
            IBtn(i) = New Button
            GroupBox1(i).Controls.Add(IBtn(i))
            IBtn(i).Name = "IBtn_" & i
            IBtn(i).Cursor = Cursors.Hand
            IBtn(i).Image = IBtn(0).Image
            IBtn(i).Size = IBtn(0).Size
            IBtn(i).BackColor = White
            IBtn(i).Location = New Point(IBtn(0).Left, IBtn(i - 1).Top)
        Next i

        UBtn(0) = UBtn_0
        For i As Integer = 1 To 2
            UBtn(i) = New Button
            GroupBox1(i).Controls.Add(UBtn(i))
            UBtn(i).Name = "UBtn_" & i
            UBtn(i).Cursor = Cursors.Hand
            UBtn(i).Image = UBtn(0).Image
            UBtn(i).Size = UBtn(0).Size
            UBtn(i).BackColor = White
            UBtn(i).Location = New Point(UBtn(0).Left, UBtn(i - 1).Top)
        Next i

        XBtn(0) = XBtn_0
        For i As Integer = 1 To 2
            XBtn(i) = New Button
            GroupBox1(i).Controls.Add(XBtn(i))
            XBtn(i).Name = "XBtn_" & i
            XBtn(i).Cursor = Cursors.Hand
            XBtn(i).Image = XBtn(0).Image
            XBtn(i).Size = XBtn(0).Size
            XBtn(i).BackColor = White
            XBtn(i).Location = New Point(XBtn(0).Left, XBtn(i - 1).Top)
        Next i

        ColorBtn(0) = ColorBtn_0
        For i As Integer = 1 To 2
            ColorBtn(i) = New Button
            GroupBox1(i).Controls.Add(ColorBtn(i))
            ColorBtn(i).Name = "ColorBtn_" & i
            ColorBtn(i).Cursor = Cursors.Hand
            ColorBtn(i).BackColor = ColorBtn(0).BackColor
            ColorBtn(i).Size = ColorBtn(0).Size
            ColorBtn(i).Location = New Point(ColorBtn(0).Left, ColorBtn(i - 1).Top)
        Next i

        ' The labels get only a Left here; Load sets their Top through TextTopComp once their
        ' fonts are known.
        Label2(0) = Label2_0
        For i As Integer = 1 To 2
            Label2(i) = New Label
            GroupBox1(i).Controls.Add(Label2(i))
            Label2(i).AutoSize = Label2(i - 1).AutoSize
            Label2(i).BackColor = Transparent
            Label2(i).TextAlign = Label2(i - 1).TextAlign
            Label2(i).Text = Label2(i - 1).Text
            Label2(i).Size = Label2(0).Size
            Label2(i).Left = Label2(0).Left
        Next i

        Label1(0) = Label1_0
        For i As Integer = 1 To 2
            Label1(i) = New Label
            GroupBox1(i).Controls.Add(Label1(i))
            Label1(i).AutoSize = Label1(i - 1).AutoSize
            Label1(i).BackColor = Transparent
            Label1(i).TextAlign = Label1(i - 1).TextAlign
            Label1(i).Text = Label1(i - 1).Text
            Label1(i).Size = Label1(0).Size
            Label1(i).Left = Label1(0).Left
        Next i

        ' The link labels get Names because LinkLabel1_LinkClicked reads the row index from the
        ' Name.
        LinkLabel1(0) = LinkLabel1_0
        For i As Integer = 1 To 2
            LinkLabel1(i) = New LinkLabel
            GroupBox1(i).Controls.Add(LinkLabel1(i))
            LinkLabel1(i).Name = "LinkLabel1_" & i
            LinkLabel1(i).BackColor = Transparent
            LinkLabel1(i).Text = LinkLabel1(i - 1).Text
            LinkLabel1(i).LinkBehavior = LinkLabel1(i - 1).LinkBehavior
            LinkLabel1(i).Font = LinkLabel1(i - 1).Font
            LinkLabel1(i).Location = New Point(LinkLabel1(0).Left, LinkLabel1(i - 1).Top)
        Next i

        ' The handlers are wired in code for all three rows, because rows 1 and 2 exist only at
        ' run time.
        For i As Integer = 0 To 2
            AddHandler ComboBox1(i).SelectedIndexChanged, AddressOf Font_SelectedIndexChanged
            AddHandler ComboBox2(i).SelectedIndexChanged, AddressOf Font_SelectedIndexChanged
            AddHandler BBtn(i).Click, AddressOf FontBtn_Click
            AddHandler IBtn(i).Click, AddressOf FontBtn_Click
            AddHandler UBtn(i).Click, AddressOf FontBtn_Click
            AddHandler XBtn(i).Click, AddressOf FontBtn_Click
            AddHandler ColorBtn(i).Click, AddressOf ColorBtn_Click
            AddHandler LinkLabel1(i).LinkClicked, AddressOf LinkLabel1_LinkClicked
        Next i
    End Sub

    Private Sub ToolStrip1Button_MouseEnter(sender As Object, e As EventArgs) Handles tsExit.MouseEnter,
                                                                                    tsHelp.MouseEnter,
                                                                                    tsSave.MouseEnter
        ' While the pointer is over a button, the item's ToolTipText is shown as a balloon on the
        ' ToolStrip in place of the built-in item tooltip; tooltiptext is read through late
        ' binding.
        ToolStrip1.ShowItemToolTips = False
        ToolTip1.IsBalloon = True
        ToolTip1.AutoPopDelay = 5000
        ToolTip1.SetToolTip(ToolStrip1, sender.tooltiptext)
    End Sub

    Private Sub ToolStrip1_MouseMove(sender As Object, e As MouseEventArgs) Handles ToolStrip1.MouseMove
        ' Once the pointer is away from every button, the built-in item tooltips come back and the
        ' balloon text is cleared.
        If Not TypeOf ToolStrip1.GetItemAt(e.Location) Is ToolStripButton Then
            ToolStrip1.ShowItemToolTips = True
            ToolTip1.SetToolTip(ToolStrip1, "")
        End If
    End Sub

    Private Sub ToolTip1_Popup(sender As Object, e As PopupEventArgs) Handles ToolTip1.Popup
        ' Every balloon is forced to a fixed size of 500 by 50.
        e.ToolTipSize = New Size(500, 50)
    End Sub
End Class
End Namespace
