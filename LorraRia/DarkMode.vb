Namespace LorraRia
''' <summary>
''' Colours a window and its controls from the theme shades: light text on the dark shades in dark
''' mode, dark text on the light shades otherwise. Callers recolour single controls afterwards.
''' Sub_1 turns a rich text white for display in dark mode; Sub_2 turns it back before it is saved,
''' copied or printed.
''' </summary>
Public Class DarkMode

    Public Sub ControlDarkMode(ByVal dark As Boolean, ByVal frm As Object, ByVal baseMiddle As Color, ByVal baseMiddle2 As Color, ByVal baseLight As Color)
        Dim ctl As Control = CType(frm, Control)
        ctl.BackColor = If(dark, baseMiddle, baseLight)
        ctl.ForeColor = If(dark, Color.White, Color.Black)
        ControlsColorSub(dark, ctl, baseMiddle, baseMiddle2, baseLight)
    End Sub

    Private Sub ControlsColorSub(ByVal dark As Boolean, ByVal parent As Control, ByVal baseMiddle As Color, ByVal baseMiddle2 As Color, ByVal baseLight As Color)
        Dim fore As Color = If(dark, Color.White, Color.Black)
        For Each c As Control In parent.Controls
            If TypeOf c Is TextBoxBase OrElse TypeOf c Is ListControl OrElse TypeOf c Is TreeView OrElse
               TypeOf c Is ListView OrElse TypeOf c Is UpDownBase OrElse TypeOf c Is DateTimePicker Then
                c.BackColor = If(dark, baseMiddle2, Color.White)
            ElseIf TypeOf c Is ButtonBase AndAlso Not TypeOf c Is CheckBox AndAlso Not TypeOf c Is RadioButton Then
                c.BackColor = If(dark, baseMiddle2, baseLight)
            ElseIf TypeOf c Is DataGridView Then
                DarkMode_DataGridView_Sub(dark, CType(c, DataGridView), baseMiddle, baseMiddle2)
            ElseIf TypeOf c Is ToolStrip Then
                c.BackColor = If(dark, baseMiddle, baseLight)
                For Each item As ToolStripItem In CType(c, ToolStrip).Items
                    item.ForeColor = fore
                Next
            ElseIf TypeOf c Is Panel OrElse TypeOf c Is GroupBox OrElse TypeOf c Is TabControl OrElse TypeOf c Is SplitContainer Then
                c.BackColor = If(dark, baseMiddle, baseLight)
            End If
            ' A date picker keeps the system's text colour: Windows draws its date field in system colours whatever is set; Mono draws
            ' the date in ForeColor on the system's window colour, so white would vanish.
            c.ForeColor = If(TypeOf c Is DateTimePicker, SystemColors.WindowText, fore)
            If c.HasChildren AndAlso Not TypeOf c Is DataGridView Then
                ControlsColorSub(dark, c, baseMiddle, baseMiddle2, baseLight)
            End If
        Next
    End Sub

    Public Sub DarkMode_DataGridView_Sub(ByVal dark As Boolean, ByVal dgv As DataGridView, ByVal baseMiddle As Color, ByVal baseMiddle2 As Color)
        Dim fore As Color = If(dark, Color.White, Color.Black)
        dgv.EnableHeadersVisualStyles = False
        dgv.BackgroundColor = If(dark, baseMiddle, baseMiddle2)
        dgv.GridColor = If(dark, baseMiddle2, Color.Silver)
        dgv.DefaultCellStyle.BackColor = If(dark, baseMiddle, Color.White)
        dgv.DefaultCellStyle.ForeColor = fore
        dgv.ColumnHeadersDefaultCellStyle.BackColor = baseMiddle2
        dgv.ColumnHeadersDefaultCellStyle.ForeColor = fore
        dgv.RowHeadersDefaultCellStyle.BackColor = baseMiddle2
        dgv.RowHeadersDefaultCellStyle.ForeColor = fore
    End Sub

    Public Sub DarkMode_ContextMenuStrip_Sub(ByVal dark As Boolean, ByVal cms As ContextMenuStrip, ByVal back As Color)
        cms.BackColor = If(dark, back, SystemColors.Menu)
        For Each item As ToolStripItem In cms.Items
            item.ForeColor = If(dark, Color.White, Color.Black)
            Dim menuItem = TryCast(item, ToolStripMenuItem)
            If menuItem IsNot Nothing Then
                For Each subItem As ToolStripItem In menuItem.DropDownItems
                    subItem.ForeColor = item.ForeColor
                Next
            End If
        Next
    End Sub

    Public Sub DarkMode_RichTextBox_Sub_1(ByVal dark As Boolean, ByVal rtb As RichTextBox)
        If dark Then TextColorReplaceSub(rtb, Color.Black, Color.White)
    End Sub

    Public Sub DarkMode_RichTextBox_Sub_2(ByVal dark As Boolean, ByVal rtb As RichTextBox)
        If dark Then TextColorReplaceSub(rtb, Color.White, Color.Black)
    End Sub

    ''' <summary>Replaces one text colour with another, run by run; other colours stay.</summary>
    Private Sub TextColorReplaceSub(ByVal rtb As RichTextBox, ByVal oldColor As Color, ByVal newColor As Color)
        Dim selStart As Integer = rtb.SelectionStart
        Dim selLength As Integer = rtb.SelectionLength
        Dim runStart As Integer = 0
        While runStart < rtb.TextLength
            rtb.Select(runStart, 1)
            Dim runColor As Color = rtb.SelectionColor
            Dim runEnd As Integer = runStart + 1
            While runEnd < rtb.TextLength
                rtb.Select(runEnd, 1)
                If rtb.SelectionColor.ToArgb <> runColor.ToArgb Then Exit While
                runEnd += 1
            End While
            If runColor.ToArgb = oldColor.ToArgb Then
                rtb.Select(runStart, runEnd - runStart)
                rtb.SelectionColor = newColor
            End If
            runStart = runEnd
        End While
        rtb.Select(selStart, selLength)
    End Sub

End Class
End Namespace
