' Shows the numbered .rtf files of the current sheet folder as one read-only, indented list in
' RichTextBox1 and prints that list page by page. Load fills the list, restores the window bounds
' and rebuilds the page setup from saved settings; closing saves the bounds and page setup back
' under the same keys. Printing runs BeginPrint, then PrintPage repeatedly, then EndPrint on a
' copy of RichTextBox1. The printPosition and pageCtr fields carry state between those calls.
Imports System.Drawing.Printing
Imports System.IO
Namespace WelroZo.NX

Public Class frmList

    Private printString As String
    Private printFont As Font
    ''' <summary>
    ''' Character index where the next page starts; PrintPage moves it forward and BeginPrint resets
    ''' it to 0.
    ''' </summary>
    Private printPosition As Integer
    ''' <summary>
    ''' One-based number of the page being printed, counted up at the start of each PrintPage.
    ''' </summary>
    Private pageCtr As Integer
    ''' <summary>
    ''' Paper size name saved on close and looked up again on load.
    ''' </summary>
    Private PaperName As String


    Private Sub frmList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim CntlIDM As New LorraRia.DarkMode
        CntlIDM.ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)

        Call ListeditSub()

        Call formPosSub(1)
        Me.BackColor = BaseLightColor

        ' A new PrintDocument is made on every load, so the three handlers below are attached once
        ' to that instance.
        PageSetupDialog1 = New PageSetupDialog
        PrintDocument2 = New PrintDocument

        AddHandler PrintDocument2.BeginPrint, AddressOf PrintDocument2_BeginPrint
        AddHandler PrintDocument2.PrintPage, AddressOf PrintDocument2_PrintPage
        AddHandler PrintDocument2.EndPrint, AddressOf PrintDocument2_EndPrint
        ' The saved name is only a string. If this printer has no paper size with that exact name,
        ' the loop finds nothing and the printer's default size stays.
        PaperName = GetSetting("WelroZo.NP", "Print", "PaperName", PrintDocument2.DefaultPageSettings.PaperSize.PaperName)
        For Each PS As System.Drawing.Printing.PaperSize In PrintDocument2.PrinterSettings.PaperSizes
            If PS.PaperName = PaperName Then
                PrintDocument2.DefaultPageSettings.PaperSize = PS
                Exit For
            End If
        Next
        ' GetSetting returns strings, so these lines rely on implicit conversion to Boolean and to
        ' the integer margins. The margins fall back to 0 when nothing is saved.
        PrintDocument2.DefaultPageSettings.Landscape = GetSetting("WelroZo.NP", "Print", "LandScp", False)
        PrintDocument2.DefaultPageSettings.Margins.Top = GetSetting("WelroZo.NP", "Print", "marginTop", "0")
        PrintDocument2.DefaultPageSettings.Margins.Bottom = GetSetting("WelroZo.NP", "Print", "marginBottom", "0")
        PrintDocument2.DefaultPageSettings.Margins.Left = GetSetting("WelroZo.NP", "Print", "marginLeft", "0")
        PrintDocument2.DefaultPageSettings.Margins.Right = GetSetting("WelroZo.NP", "Print", "marginRight", "0")

    End Sub

    Private Sub StatusStrip1_Paint(sender As Object, e As PaintEventArgs) Handles StatusStrip1.Paint
        Dim Grad As New LorraRia.Gradation
        Grad.ControlGradation(StatusStrip1,          'コントロール名
                          e.Graphics,           'Graphics
                           BaseMiddleColor,     '開始色
                           BaseLightColor,      '終了色   使用しない場合はCNothing(=背景色）
                           SystemColors.Control,          'ベースカラー
                           3)                    'グラデーションの種類 1:水平、2:垂直、3:上から下へ、4:下から上へ
    End Sub
    Private Sub frmList_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Unchecks the matching item on Frm1 so it shows this window as closed.
        Frm1.tsList.Checked = False
        Call formPosSub(2)

        ' These keys mirror the ones read in frmList_Load. They are saved before the dispose calls
        ' below because they read PrintDocument2.
        SaveSetting("WelroZo.NP", "Print", "marginTop", CStr(PrintDocument2.DefaultPageSettings.Margins.Top))
        SaveSetting("WelroZo.NP", "Print", "marginBottom", CStr(PrintDocument2.DefaultPageSettings.Margins.Bottom))
        SaveSetting("WelroZo.NP", "Print", "marginLeft", CStr(PrintDocument2.DefaultPageSettings.Margins.Left))
        SaveSetting("WelroZo.NP", "Print", "marginRight", CStr(PrintDocument2.DefaultPageSettings.Margins.Right))
        SaveSetting("WelroZo.NP", "Print", "LandScp", CStr(PrintDocument2.DefaultPageSettings.Landscape))
        SaveSetting("WelroZo.NP", "Print", "PaperName", PrintDocument2.DefaultPageSettings.PaperSize.PaperName)

        PageSetupDialog1.Dispose()
        PrintDocument2.Dispose()
    End Sub
    Private Sub ToolStrip1_MouseEnter(sender As Object, e As EventArgs) Handles tbExit.MouseEnter, tbPageSet.MouseEnter, tbPreview.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub ToolStrip1_MouseLeave(sender As Object, e As EventArgs) Handles tbExit.MouseLeave, tbPageSet.MouseLeave, tbPreview.MouseLeave
        Me.Cursor = Cursors.Default
    End Sub

    'ツールバーボタンのDropDownItem選択
    Private Sub ToolStrip1_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked
        ' Buttons are told apart by their Name string, so renaming a button in the designer
        ' silently breaks its case.
        Select Case e.ClickedItem.Name
            Case "tbExit"
                Me.Close()

            Case "tbPreview"
                ' The button stays checked only while the preview or page setup call runs.
                tbPreview.Checked = True
                Call doPreviewSub("List")
                tbPreview.Checked = False

            Case "tbPageSet"
                tbPageSet.Checked = True
                Call doPageSetSub("List")
                tbPageSet.Checked = False
        End Select

    End Sub

    Private Sub frmList_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub PrintDocument2_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)
        ' Resetting here makes each new print or preview start again at character 0 and page 1.
        printPosition = 0
        pageCtr = 0
        RichTextBoxCls2 = New Users.RichTextBoxCls2
        RichTextBoxCls2.SelectionStart = 0
        RichTextBoxCls2.SelectionLength = 0
        ' Prints a fresh copy of the list's RTF instead of RichTextBox1 itself, so the dark-mode
        ' change on the next line does not alter the list on screen.
        RichTextBoxCls2.SelectedRtf = RichTextBox1.Rtf
        Dim DarkModeRtb As New LorraRia.DarkMode
        DarkModeRtb.DarkMode_RichTextBox_Sub_2(DarkMode, RichTextBoxCls2)
    End Sub
    Private Sub PrintDocument2_PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs)
        ' Each call prints from printPosition to the end of the text as far as one page allows.
        pageCtr = pageCtr + 1

        RichTextBoxCls2.FromCharPos = printPosition
        RichTextBoxCls2.ToCharPos = RichTextBoxCls2.TextLength
        RichTextBoxCls2.Header = "一覧表"
        RichTextBoxCls2.Footer = "徒然MyPhrase.NX"
        RichTextBoxCls2.PageYesNo = True
        RichTextBoxCls2.PageNumber = pageCtr
        RichTextBoxCls2.BorberType = 3
        RichTextBoxCls2.TodayYesNo = False
        ' The returned index becomes the start of the next page. Example: with 3000 characters and
        ' a return of 1200, HasMorePages is True and page 2 starts at 1200.
        printPosition = RichTextBoxCls2.Print(e)
        e.HasMorePages = CBool(IIf(printPosition < RichTextBoxCls2.TextLength, True, False))
    End Sub
    Private Sub PrintDocument2_EndPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)
        ' Frees the copy made in BeginPrint; the next BeginPrint creates a new one.
        RichTextBoxCls2.Dispose()
    End Sub
    Private Sub formPosSub(ByRef para As Integer)

        ' 1 restores the bounds on load, 2 saves them on close.
        Select Case para
            Case 1 'load
                Me.Left = GetSetting("WelroZo.NP", "List", "Left", "100")
                Me.Top = GetSetting("WelroZo.NP", "List", "Top", "100")
                Me.Width = GetSetting("WelroZo.NP", "List", "Width", Me.Width)
                Me.Height = GetSetting("WelroZo.NP", "List", "Height", Me.Height)


            Case 2 'close

                ' Bounds are saved only in the Normal state, so a maximized or minimized size is
                ' never stored.
                If Me.WindowState = FormWindowState.Normal Then
                    SaveSetting("WelroZo.NP", "List", "Left", Me.Left.ToString)
                    SaveSetting("WelroZo.NP", "List", "Top", Me.Top.ToString)
                    SaveSetting("WelroZo.NP", "List", "Width", Me.Width.ToString)
                    SaveSetting("WelroZo.NP", "List", "Height", Me.Height.ToString)
                End If
        End Select
    End Sub
    Sub ListeditSub()
        Dim TempRtb As New RichTextBox

        Using TempRtb
            RichTextBox1.ReadOnly = True
            RichTextBox1.Text = ""

            ' The sort is by text, not by number, so 10.rtf comes before 2.rtf.
            For Each fileNm As String In Directory.GetFiles(currentSheetPath).OrderBy(Function(p) p, StringComparer.OrdinalIgnoreCase)
                If LCase(Path.GetExtension(fileNm)) = ".rtf" Then
                    Dim fileNoExt As Integer
                    ' Only .rtf files whose base name parses as an integer are listed; names such
                    ' as a.rtf are skipped.
                    If Integer.TryParse(Path.GetFileNameWithoutExtension(fileNm), fileNoExt) Then

                        Call DataGetSub(fileNm, TempRtb)
                        ' Trailing line feeds are removed one at a time, so the blank line added
                        ' after each entry is the only gap between entries.
                        Do While Microsoft.VisualBasic.Right(TempRtb.Text, 1) = vbLf
                            TempRtb.SelectionStart = Len(TempRtb.Text) - 1
                            TempRtb.SelectionLength = 1
                            TempRtb.SelectedText = ""
                        Loop

                        ' Files with no text left after trimming get no entry and no heading.
                        If TempRtb.Text <> "" Then

                            RichTextBox1.SelectionStart = Len(RichTextBox1.Text)
                            RichTextBox1.SelectionLength = 0
                            ' + binds tighter than &, so 0.rtf gets the heading №1.
                            RichTextBox1.SelectedText = "№" & fileNoExt + 1 & vbCrLf

                            ' Taken after the heading is added, so the indent below covers only
                            ' the file's own text, not its heading.
                            Dim fileChrSt As Integer = Len(RichTextBox1.Text)

                            RichTextBox1.SelectionStart = fileChrSt
                            RichTextBox1.SelectionLength = 0
                            RichTextBox1.SelectedRtf = TempRtb.Rtf

                            RichTextBox1.SelectionStart = fileChrSt
                            ' The length of TempRtb's plain text is taken as the length of the
                            ' inserted text, so it marks out the block to indent.
                            RichTextBox1.SelectionLength = Len(TempRtb.Text)
                            RichTextBox1.SelectionIndent = 25

                            RichTextBox1.SelectionStart = Len(RichTextBox1.Text)
                            RichTextBox1.SelectionLength = 0
                            RichTextBox1.SelectedText = vbCrLf
                        End If
                    End If
                End If
            Next

            Dim DarkModeRtb As New LorraRia.DarkMode
            DarkModeRtb.DarkMode_RichTextBox_Sub_1(DarkMode, RichTextBox1)

        End Using
    End Sub
    Private Sub ToolStrip1_MouseEnter_ToolTip(sender As Object, e As EventArgs) Handles tbPageSet.MouseEnter, tbPreview.MouseEnter, tbExit.MouseEnter
        ' Turns off the strip's own item tooltips and shows the hovered button's ToolTipText as a
        ' balloon on the whole strip.
        ToolStrip1.ShowItemToolTips = False
        ToolTip1.AutoPopDelay = 5000
        ToolTip1.IsBalloon = True
        ' Late-bound on Object, so sender must expose a Tooltiptext property at run time.
        ToolTip1.SetToolTip(ToolStrip1, sender.Tooltiptext)
    End Sub

    ''' <summary>
    ''' Moving over the strip off its buttons clears the balloon and returns to the standard item tooltips.
    ''' </summary>
    Private Sub ToolStrip1_MouseMove(sender As Object, e As MouseEventArgs) Handles ToolStrip1.MouseMove
        If Not TypeOf ToolStrip1.GetItemAt(e.Location) Is ToolStripButton Then
            ToolStrip1.ShowItemToolTips = True
            ToolTip1.SetToolTip(ToolStrip1, "")
        End If
    End Sub

    Private Sub ToolTip1_Popup(sender As Object, e As PopupEventArgs) Handles ToolTip1.Popup
        ' Every balloon popup is forced to 500 by 50 pixels, whatever its text length.
        e.ToolTipSize = New Size(500, 50)
    End Sub
End Class
End Namespace
