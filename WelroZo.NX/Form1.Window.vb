' Runs the main window that pairs a folder tree of phrase sheets with a two-page editing surface.
' The constructor reads settings, derives a colour palette, makes sure the phrase folder exists,
' then shows the form modally, so Load and Shown both run inside that call. Load builds the
' runtime text boxes, border lines and mark labels, restores saved print settings, and fills the
' tree. Shown selects a starting node and then sets loadSw, which lets Panel2 resizes trigger
' layout. Selecting a sheet node saves the previous sheet's data before reading the new one, and
' Closing writes data and print settings back to the registry.
Imports System.Drawing.Printing
Imports LorraRia
Namespace WelroZo.NX
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Stays False until the end of Form1_Shown, so Panel2_Resize skips ResizeSub and
    ''' ControlPosSetSub while the form is still being built and loaded.
    ''' </summary>
    Dim loadSw As Boolean = False

    ''' <summary>
    ''' Image-list indices for tree nodes; folder nodes swap between 0 and 1 in BeforeExpand and
    ''' BeforeCollapse.
    ''' </summary>
    Dim FolderIcon_Close As Integer = 0
    Dim FolderIcon_Open As Integer = 1
    Dim SheetIcon_Normal As Integer = 2
    Dim SheetIcon_FirstOpen As Integer = 3



    ''' <summary>
    ''' ShowDialog is the last call, so `New Form1(path)` blocks until the window closes and the
    ''' caller gets the instance only after Closing has run.
    ''' </summary>
    Public Sub New(argLinkPath As String)
        InitializeComponent()

        LinkPath = argLinkPath
        Call RegistryGetSub()

        ' Relies on MainBgColor already holding its value at this point; RegistryGetSub runs just
        ' before this line.
        Dim clsColor As New LorraRia.BaseColorComp(MainBgColor, "render")
        BaseColor = clsColor.BaseColorPro
        BaseMiddleColor = clsColor.BaseMiddleColorPro
        BaseMiddleColor2 = clsColor.BaseMiddleColor2Pro
        BaseLightColor = clsColor.BaseLightColorPro

        ' The folder path is built by plain concatenation, so TALNOREL_Path needs a trailing
        ' separator or the name is fused onto the last folder.
        MyPhraseFolderNP = TALNOREL_Path & "MyPhraseFolderNP"
        If Not System.IO.Directory.Exists(MyPhraseFolderNP) Then
            System.IO.Directory.CreateDirectory(MyPhraseFolderNP)
        End If

        Me.ShowDialog()
    End Sub


    ''' <summary>
    ''' ControlInitSub must run first, because the dark-mode calls and ControlColorSub walk the
    ''' RichTextBox1, Border1 and mLabel1 arrays that it fills.
    ''' </summary>
    Private Sub Form1_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        Call ControlInitSub()

        DarkMode = GetSetting("TALNOREL_Diary.NP", "StartUp", "DarkMode", "False")
        Dim cls00 As New LorraRia.DarkMode
        cls00.ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)
        cls00.DarkMode_ContextMenuStrip_Sub(DarkMode, Me.ContextMenuStrip1, BaseMiddleColor2)
        cls00.DarkMode_ContextMenuStrip_Sub(DarkMode, Me.ContextMenuStrip2, BaseMiddleColor2)
        ControlColorSub()

        Frm1 = Me
        ' No sheet counts as open until a tree node is selected.
        currentSheetPath = ""
        Call formPosSub(1)
        ' The current designer width is passed as the default, so the first run keeps it. The
        ' stored text is converted to the integer width.
        TreeView1.Width = GetSetting("WelroZo.NP", "Startup", "TreeViewWidth", TreeView1.Width)

        Call ResizeSub()
        Call TreeviewInitSub("")
        ' The dialog and document are created at runtime and their print handlers are wired by
        ' hand; both objects are disposed in Form1_Closing.
        PageSetupDialog1 = New PageSetupDialog
        PrintDocument1 = New PrintDocument

        AddHandler PrintDocument1.BeginPrint, AddressOf Me.PrintDocument1_BeginPrint
        AddHandler PrintDocument1.PrintPage, AddressOf Me.PrintDocument1_PrintPage
        AddHandler PrintDocument1.EndPrint, AddressOf Me.PrintDocument1_EndPrint

        ' The saved paper name is matched by name against the printer's sizes. If the current
        ' printer has no size with that name, the loop finds no match and the default paper stays.
        PaperName = GetSetting("WelroZo.NP", "Print", "PaperName", PrintDocument1.DefaultPageSettings.PaperSize.PaperName)
        For Each pr As PaperSize In PrintDocument1.PrinterSettings.PaperSizes
            If pr.PaperName = PaperName Then
                PrintDocument1.DefaultPageSettings.PaperSize = pr
                Exit For
            End If
        Next pr

        PrintDocument1.DefaultPageSettings.Landscape = GetSetting("WelroZo.NP", "Print", "LandScp", False)


        ' Margins are in hundredths of an inch. The "0" defaults give zero margins until Closing
        ' has stored real values.
        PrintDocument1.DefaultPageSettings.Margins.Top = GetSetting("WelroZo.NP", "Print", "marginTop", "0")
        PrintDocument1.DefaultPageSettings.Margins.Bottom = GetSetting("WelroZo.NP", "Print", "marginBottom", "0")
        PrintDocument1.DefaultPageSettings.Margins.Left = GetSetting("WelroZo.NP", "Print", "marginLeft", "0")
        PrintDocument1.DefaultPageSettings.Margins.Right = GetSetting("WelroZo.NP", "Print", "marginRight", "0")
    End Sub

    Private Sub Form1_Shown(sender As Object, e As System.EventArgs) Handles MyBase.Shown
        ' Requires the tree to have at least one root node by now. With a link path the second
        ' helper gets False and a follow-up pass runs; with only a saved startup sheet it gets
        ' True. With neither, nothing is selected.
        If LinkPath <> "" Then
            Call allNodeRecursiveSub2(TreeView1.Nodes(0), False)

            Call allNodeRecursiveSub3(TreeView1.Nodes(0))
        ElseIf phraseOpenKey <> "" Then
            Call allNodeRecursiveSub2(TreeView1.Nodes(0), True)
        Else
            TreeView1.SelectedNode = Nothing
        End If


        ' From here on, Panel2 resizes re-run the layout.
        loadSw = True


        ' The guide is shown once: the "True" flag is saved only after the guide dialog closes, so
        ' later starts skip it.
        Dim s As String = GetSetting("WelroZo.NP", "frmShortCutGuide", "Open", "False")

        If CBool(s) = False Then
            Dim guideForm As New frmShortCutGuide
            guideForm.ShowDialog()

            SaveSetting("WelroZo.NP", "frmShortCutGuide", "Open", "True")

        End If
    End Sub

    Private Sub Panel3_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles Panel3.Paint
        Dim cls1 As New LorraRia.Gradation
        cls1.ControlGradation(Panel3, e.Graphics, BaseMiddleColor, BaseLightColor, SystemColors.Control, 1)
    End Sub

    Private Sub StatusStrip1_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles StatusStrip1.Paint
        Dim cls1 As New LorraRia.Gradation
        cls1.ControlGradation(StatusStrip1, e.Graphics, BaseMiddleColor, BaseLightColor, SystemColors.Control, 3)
    End Sub

    ''' <summary>
    ''' Fires during InitializeComponent and Load as well, so the loadSw check keeps layout from
    ''' running before the controls and AreaCtr are ready.
    ''' </summary>
    Private Sub Panel2_Resize(sender As System.Object, e As System.EventArgs) Handles Panel2.Resize
        If loadSw = True Then
            Call ResizeSub()
            Call ControlPosSetSub()
        End If

    End Sub

    Private Sub Form1_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

        ' Sheet data and marks are saved first. If any step throws, the rest of the block is
        ' skipped, the message is shown, and the close still goes ahead because e.Cancel is never
        ' set.
        Try
            Call DataSaveSub()
            Call MarkSaveSub()

            SaveSetting("WelroZo.NP", "Print", "marginTop", PrintDocument1.DefaultPageSettings.Margins.Top)
            SaveSetting("WelroZo.NP", "Print", "marginBottom", PrintDocument1.DefaultPageSettings.Margins.Bottom)
            SaveSetting("WelroZo.NP", "Print", "marginLeft", PrintDocument1.DefaultPageSettings.Margins.Left)
            SaveSetting("WelroZo.NP", "Print", "marginRight", PrintDocument1.DefaultPageSettings.Margins.Right)
            SaveSetting("WelroZo.NP", "Print", "LandScp", PrintDocument1.DefaultPageSettings.Landscape)
            SaveSetting("WelroZo.NP", "Print", "PaperName", PrintDocument1.DefaultPageSettings.PaperSize.PaperName)

            PageSetupDialog1.Dispose()
            PrintDocument1.Dispose()

            Call formPosSub(2)
            SaveSetting("WelroZo.NP", "Startup", "phraseOpenKey", phraseOpenKey)
            SaveSetting("WelroZo.NP", "Startup", "TreeViewWidth", TreeView1.Width)

        Catch ex As Exception
            MsgBox("フォームを閉じる際に異常が発生しました。" & vbCrLf & vbCrLf & ex.ToString, MsgBoxStyle.OkOnly, "徒然マイフレーズ")
        End Try


        ' Closing a form removes it from Application.OpenForms, so the loop exits right after the
        ' first match instead of enumerating a changed collection.
        For Each f As Form In Application.OpenForms
            If f.Name = "frmHelp" Then
                f.Close()
                Exit For
            End If
        Next

    End Sub


    Private Sub ControlInitSub()

        ssLabel1.Text = ""
        ssLabel2.Text = ""

        TreeView1.ContextMenuStrip = ContextMenuStrip1

        ContextMenuStrip2.Opacity = 0.9
        ContextMenuStrip1.Opacity = 0.9

        ' Creates one box per array slot, so the number of areas the layout can use is bounded by
        ' the array size.
        For i = 0 To RichTextBox1.GetUpperBound(0)
            RichTextBox1(i) = New RichTextBox
            RichTextBox1(i).BorderStyle = BorderStyle.None
            RichTextBox1(i).Font = New System.Drawing.Font(fontName1, fontSize1)
            RichTextBox1(i).DetectUrls = True
            RichTextBox1(i).ImeMode = ImeMode.On
            ' Pads the index to two digits: i = 3 gives "RichTextBox1_03", and i = 12 gives "012",
            ' from which Right keeps "12".
            RichTextBox1(i).Name = "RichTextBox1_" & Strings.Right("0" & i, 2)

            ' Keeps the selection highlighted when focus moves away, for example into
            ' ContextMenuStrip2.
            RichTextBox1(i).HideSelection = False

            RichTextBox1(i).EnableAutoDragDrop = True

            RichTextBox1(i).LanguageOption = Windows.Forms.RichTextBoxLanguageOptions.UIFonts
            RichTextBox1(i).ContextMenuStrip = ContextMenuStrip2

            ' Every box shares the same two handlers, so those handlers must use sender to tell
            ' which box raised the event.
            AddHandler RichTextBox1(i).LinkClicked, AddressOf RichTextBox1_LinkClicked
            AddHandler RichTextBox1(i).MouseUp, AddressOf RichTextBox1_MouseUp
            Panel2.Controls.Add(RichTextBox1(i))
        Next

        ' Sizes and positions set here are placeholders; ControlPosSetSub resets them once AreaCtr
        ' is known.
        For i = 0 To Border1.GetUpperBound(0)
            Border1(i) = New System.Windows.Forms.Label
            Border1(i).Size = New Size(100, 2)
            Border1(i).BorderStyle = Windows.Forms.BorderStyle.None
            Panel2.Controls.Add(Border1(i))
        Next

        ' Mark labels start hidden; only their position and colour are managed in this code.
        For i = 0 To mLabel1.GetUpperBound(0)
            mLabel1(i) = New System.Windows.Forms.Label
            mLabel1(i).Size = New Size(28, 12)
            mLabel1(i).BorderStyle = Windows.Forms.BorderStyle.FixedSingle
            mLabel1(i).Visible = False
            Panel2.Controls.Add(mLabel1(i))
        Next
    End Sub

    Private Sub ControlColorSub()

        ' Both colours are already computed, so IIf evaluating both branches costs nothing. The
        ' tree and splitter then copy the form colour.
        Me.BackColor = IIf(DarkMode, BaseMiddleColor2, BaseLightColor)

        TreeView1.BackColor = Me.BackColor
        Splitter1.BackColor = Me.BackColor

        For i = 0 To Border1.GetUpperBound(0)
            Border1(i).BackColor = Color.Silver
        Next

        For i = 0 To mLabel1.GetUpperBound(0)
            mLabel1(i).BackColor = MarkColor
        Next
    End Sub


    Private Sub ControlPosSetSub()
        ' With zero areas nothing is placed, which also avoids dividing by AreaCtr / 2 below. The
        ' layout expects an even AreaCtr, with half the boxes on each page.
        If AreaCtr <> 0 Then


            ' Box height is the page height less margins, shared among the boxes on one page.
            ' Example: Label2.Height 460 and AreaCtr 8 give 400 / 4 - 20 = 80.
            Dim pt1 As Integer = (Label2.Height - 60) / (AreaCtr / 2) - 20
            Dim pw1 As Integer = Label2.Width - 64
            ' Places AreaCtr + 2 lines, AreaCtr / 2 + 1 per page, so Border1 needs an upper bound
            ' of at least AreaCtr + 1.
            For i = 0 To AreaCtr + 1
                If i <= AreaCtr / 2 Then
                    Select Case i
                        Case 0
                            Border1(i).Size = New Size(pw1 + 16, 2)
                            Border1(i).Location = New Point(Label2.Left + 16, Label2.Top + 32 - Border1(0).Height)
                        Case AreaCtr / 2
                            Border1(i).Size = New Size(Border1(0).Width, 2)
                            Border1(i).Location = New Point(Border1(0).Left, Label2.Bottom - 28)
                        Case Else
                            Border1(i).Size = New Size(Border1(0).Width, 1)
                            Border1(i).Location = New Point(Border1(0).Left, Border1(0).Bottom + ((Label2.Bottom - 28 - Border1(0).Bottom) / (AreaCtr / 2) * i))
                    End Select

                Else
                    Border1(i).Size = Border1((i - AreaCtr / 2) - 1).Size
                    Border1(i).Location = New Point(Label3.Left + 32, Border1((i - AreaCtr / 2) - 1).Top)
                End If
                ' Brings the line in front of the page labels that were placed in ResizeSub.
                Border1(i).BringToFront()
            Next


            For i = 0 To AreaCtr - 1

                RichTextBox1(i).Size = New Size(pw1, pt1)

                ' Left-page boxes sit under line i. Right-page boxes use line i + 1 because the
                ' left page used one extra line: with AreaCtr 4, box 2 sits under Border1(3), the
                ' first right-page line.
                If i <= (AreaCtr / 2) - 1 Then
                    RichTextBox1(i).Location = New Point(Label2.Left + 32, Border1(i).Bottom + 12)
                Else
                    RichTextBox1(i).Location = New Point(Label3.Left + 32, Border1(i + 1).Bottom + 12)
                End If
                RichTextBox1(i).BringToFront()
            Next


            ' Mark labels sit outside the text: left of left-page boxes and right of right-page
            ' boxes, with a 12-pixel gap and aligned to each box's top.
            For i = 0 To AreaCtr - 1
                If i <= ((AreaCtr / 2) - 1) Then
                    mLabel1(i).Location = New Point(RichTextBox1(i).Left - mLabel1(i).Width - 12, RichTextBox1(i).Top)
                Else
                    mLabel1(i).Location = New Point(RichTextBox1(i).Right + 12, RichTextBox1(i).Top)
                End If
                mLabel1(i).BringToFront()
            Next

        End If


    End Sub

    Sub ResizeSub()

        Label2.Location = New Point(12, 16)

        ' Splits Panel2 into two equal pages with a 32-pixel gap between them. Example:
        ' Panel2.Width 856 gives pages 400 wide, so Label3 starts at 12 + 400 + 32 = 444.
        Label2.Size = New Size((Panel2.Width - 56) / 2, Panel2.Height - 24)

        Label3.Location = New Point(Label2.Left + Label2.Width + 32, 16)
        Label3.Size = Label2.Size

        ' Label8 and Label9 copy the page sizes and are shifted 4 pixels from each page.
        Label8.Location = New Point(Label2.Left - 4, Label2.Top - 4)
        Label8.Size = Label2.Size


        Label9.Location = New Point(Label3.Left + 4, Label3.Top - 4)

        Label9.Size = Label3.Size

        ' Label1 fills the gap between the pages, and the four radio buttons hang off it, two
        ' measured from its top and two from its bottom.
        Label1.Location = New Point(Label2.Right + 4, Label2.Top + 8)
        Label1.Size = New Size(24, Label2.Height - 8 - 8)

        RadioButton1.Location = New Point(Label1.Left + 6, Label1.Top + 40)
        RadioButton2.Location = New Point(Label1.Left + 6, Label1.Top + 120)
        RadioButton3.Location = New Point(Label1.Left + 6, Label1.Bottom - 132)
        RadioButton4.Location = New Point(Label1.Left + 6, Label1.Bottom - 52)


        ' Picture boxes come in pairs on the inner edges of the two pages, two near the top and
        ' two near the bottom. Labels 4 to 7 sit 4 pixels right and below each left-hand box.
        PictureBox1.Location = New Point(Label2.Right - 24, Label2.Top + 68)
        PictureBox2.Location = New Point(Label3.Left + 8, Label2.Top + 68)
        PictureBox3.Location = New Point(Label2.Right - 24, Label2.Top + 88)
        PictureBox4.Location = New Point(Label3.Left + 8, Label2.Top + 88)

        PictureBox5.Location = New Point(Label2.Right - 24, Label2.Bottom - 108)
        PictureBox6.Location = New Point(Label3.Left + 8, Label2.Bottom - 108)
        PictureBox7.Location = New Point(Label2.Right - 24, Label2.Bottom - 88)
        PictureBox8.Location = New Point(Label3.Left + 8, Label2.Bottom - 88)


        Label4.Location = New Point(Label2.Right - 20, Label2.Top + 72)
        Label4.Size = New Size(72, 8)

        Label5.Location = New Point(Label2.Right - 20, Label2.Top + 92)
        Label5.Size = New Size(72, 8)

        Label6.Location = New Point(Label2.Right - 20, Label2.Bottom - 104)
        Label6.Size = New Size(72, 8)


        Label7.Location = New Point(Label2.Right - 20, Label2.Bottom - 84)
        Label7.Size = New Size(72, 8)

        Label10.Location = New Point(Label2.Left + 20, Label2.Top + 12)
        ' Uses Label11's own width to right-align it on the right page, so its size must be
        ' settled before ResizeSub runs.
        Label11.Location = New Point(Label3.Right - Label11.Width - 16, Label10.Top)

        PicBack.Location = New Point(Label10.Right + 30, Label10.Top)
        PicNext.Location = New Point(Label11.Left - 30, Label11.Top)

    End Sub

    Private Sub ToolStrip1_MouseEnter(sender As Object, e As System.EventArgs) Handles tsExit.MouseEnter, tsPreview.MouseEnter, tsPageSet.MouseEnter, tsList.MouseEnter, tsSearch.MouseEnter, tsEditor.MouseEnter, tsSettei.MouseEnter, tsHelp.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub ToolStrip1_MouseLeave(sender As Object, e As System.EventArgs) Handles tsExit.MouseLeave, tsPreview.MouseLeave, tsPageSet.MouseLeave, tsList.MouseLeave, tsSearch.MouseLeave, tsEditor.MouseLeave, tsSettei.MouseLeave, tsHelp.MouseLeave
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub ToolStrip1_ItemClicked(sender As Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked

        ' Dispatches on the item Name string, so renaming a tool strip item in the designer
        ' silently disconnects its action.
        Select Case e.ClickedItem.Name

            Case "tsExit"
                Me.Close()
            Case "tsPreview"
                Call PrintControlSub("preview")

            Case "tsPageSet"
                Call PrintControlSub("pageset")
            Case "tsList"
                Call doListSub()
            Case "tsSearch"
                Call doSearchSub()
            Case "tsEditor"
                Call doEditorSub()

            Case "tsSettei"
                Call doKankyoSub()

            Case "tsHelp"
                ' The help window is modeless and owned by this form; Form1_Closing looks it up by
                ' the name "frmHelp" to close it.
                Dim f As New TRZR_Help.NX.frmHelp
                f.cmdLinkAddress = "Futai.htm#3005"
                f.Show(Me)
        End Select
    End Sub


    Private Sub Form1_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub TreeView1_AfterSelect(sender As Object, e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect

        ssLabel2.Text = ""
        ' These run before currentSheetPath changes below, so they still act while the previously
        ' selected sheet is current.
        Call DataSaveSub()
        Call MarkSaveSub()

        ' A Tag of "Fold" marks a folder node; any other node is handled as a sheet.
        If e.Node.Tag = "Fold" Then
            Call EnableChangeSub(False)
            currentSheetPath = ""
            PicBack.Visible = False
            PicNext.Visible = False
        Else
            Call EnableChangeSub(True)
            currentSheetPath = GetFileFullPath(e.Node)

            ' Each newly selected sheet starts from page 0.
            currentPage = 0

            Call ItemMaxDispSub()
            Call MarkReadSub()
            Call DataReadSub()
            ' Layout runs last, after the read steps, so the boxes are placed for the sheet just
            ' loaded.
            Call ControlPosSetSub()
        End If

        ' Shows the sheet path, or an empty text for folders.
        ssLabel1.Text = currentSheetPath


    End Sub

    Private Sub TreeView1_BeforeExpand(sender As Object, e As System.Windows.Forms.TreeViewCancelEventArgs) Handles TreeView1.BeforeExpand
        e.Node.ImageIndex = FolderIcon_Open
        e.Node.SelectedImageIndex = FolderIcon_Open
    End Sub

    Private Sub TreeView1_BeforeCollapse(sender As Object, e As System.Windows.Forms.TreeViewCancelEventArgs) Handles TreeView1.BeforeCollapse
        e.Node.ImageIndex = FolderIcon_Close
        e.Node.SelectedImageIndex = FolderIcon_Close
    End Sub

    Private Sub ContextMenuStrip1_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        ' Right-clicking does not select a TreeView node by itself, so the node under the cursor
        ' is selected here. A changed selection raises AfterSelect, which saves and loads before
        ' the menu appears.
        TreeView1.SelectedNode = TreeView1.GetNodeAt(TreeView1.PointToClient(System.Windows.Forms.Cursor.Position))

        If TreeView1.SelectedNode IsNot Nothing Then
            If TreeView1.SelectedNode.Tag = "Fold" Then

                cmCatAdd.Enabled = True
                cmSheetAdd.Enabled = True
                ' The root is recognised only by its display text, so it cannot be renamed or
                ' deleted as long as that text matches exactly.
                cmNameHenko.Enabled = IIf(TreeView1.SelectedNode.Text = "徒然MyPhrase.NX", False, True)
                cmTDelete.Enabled = cmNameHenko.Enabled
                cmInputAreaSu.Enabled = False
                cmFirstOpen.Enabled = False

            Else
                cmCatAdd.Enabled = False
                cmSheetAdd.Enabled = False
                cmNameHenko.Enabled = True
                cmTDelete.Enabled = True
                cmInputAreaSu.Enabled = True
                ' The startup-sheet entry is disabled when the selected sheet is already
                ' phraseOpenKey.
                cmFirstOpen.Enabled = IIf(GetFileFullPath(TreeView1.SelectedNode) <> phraseOpenKey, True, False)

                ' All area-count checks are cleared before one is set. AreaCtr 0 falls back to the
                ' 2-area item, and any value not listed leaves none checked.
                OptionItem02.Checked = False
                OptionItem04.Checked = False
                OptionItem06.Checked = False
                OptionItem08.Checked = False
                OptionItem10.Checked = False
                OptionItem12.Checked = False
                OptionItem14.Checked = False
                OptionItem16.Checked = False
                OptionItem18.Checked = False
                OptionItem20.Checked = False

                Select Case AreaCtr
                    Case 0
                        OptionItem02.Checked = True
                    Case 2
                        OptionItem02.Checked = True
                    Case 4
                        OptionItem04.Checked = True
                    Case 6
                        OptionItem06.Checked = True
                    Case 8
                        OptionItem08.Checked = True
                    Case 10
                        OptionItem10.Checked = True
                    Case 12
                        OptionItem12.Checked = True
                    Case 14
                        OptionItem14.Checked = True
                    Case 16
                        OptionItem16.Checked = True
                    Case 18
                        OptionItem18.Checked = True
                    Case 20
                        OptionItem20.Checked = True
                End Select

            End If
            ' Reset is offered only while a startup sheet is stored.
            cmReset.Enabled = IIf(phraseOpenKey = "", False, True)

            TreeView1.Focus()
        Else
            cmCatAdd.Enabled = False
            cmSheetAdd.Enabled = False
            cmNameHenko.Enabled = False
            cmTDelete.Enabled = False
            cmInputAreaSu.Enabled = False
            cmFirstOpen.Enabled = False
            cmReset.Enabled = False

        End If


    End Sub

    Private Sub mnCatAdd_Click(sender As Object, e As System.EventArgs) Handles cmCatAdd.Click

        ' The new folder name comes from CatNameCreateSub for the selected folder, and the
        ' directory is created on disk before its node is added.
        Dim sFilename As String = CatNameCreateSub(GetFolderFullPath(TreeView1.SelectedNode))

        Dim sFilepath As String = GetFolderFullPath(TreeView1.SelectedNode) & "\" & sFilename

        ssLabel1.Text = sFilepath
        System.IO.Directory.CreateDirectory(sFilepath)

        Dim nd As New TreeNode

        nd.ImageIndex = FolderIcon_Close
        nd.SelectedImageIndex = FolderIcon_Close
        nd.Text = sFilename
        nd.Tag = "Fold"
        TreeView1.SelectedNode.Nodes.Add(nd)
        TreeView1.SelectedNode.Expand()
        ' TreeNode.BeginEdit throws unless LabelEdit is True, so it is switched on first. The new
        ' node then opens straight into rename mode.
        TreeView1.LabelEdit = True
        nd.BeginEdit()
    End Sub
End Class
End Namespace
