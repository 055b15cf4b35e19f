' Builds the popup menus for a day and lays out the note view's controls. One picture handler
' derives a day from the last character of the sender's name plus startDate. It reads that day's
' tab-separated link file into three fixed menu items and stores their targets in LinkPath, where
' the three link click handlers read them back. A second handler builds a video menu from the
' day's XML index, and clicking an entry opens its path. Grid setup, custom cell borders, a size
' routine, a date refresh and registry save and load complete the form.
Namespace JaldaZa.NX
Partial Public Class frmNoteView
    Inherits System.Windows.Forms.Form

    '----------------------------------------------------------------------

    Private Sub PictureBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The last character of the control name becomes the day offset through an implicit string
        ' conversion, so only offsets 0 to 9 can arise; a name ending in "3" selects startDate
        ' plus three days.
        Dim PbIdx As Short
        Dim objDate As Date
        Dim strDate As String
        Dim LinkFileName As String
        Dim strArray() As String
        Dim cIDX As Integer
        Dim cImage As Image
        '-------------------------------------------------------------------
        PbIdx = Microsoft.VisualBasic.Strings.Right(sender.name, 1)
        ' All three items are hidden first so that links left over from a previously shown day
        ' disappear when the new file has fewer lines or does not exist.
        cmLink1.Visible = False
        cmLink2.Visible = False
        cmLink3.Visible = False

        cIDX = 0

        objDate = CDate(startDate)
        objDate = objDate.AddDays(PbIdx)
        strDate = objDate.ToString("yyyyMMdd")

        ' For offset 2 the file is FileLinkFolder followed by the yyyyMMdd form of startDate plus
        ' two days and ".txt".
        LinkFileName = FileLinkFolder & strDate & ".txt"

        If System.IO.File.Exists(LinkFileName) Then
            Dim readStr As String
            Dim sr1 As New System.IO.StreamReader(LinkFileName, System.Text.Encoding.GetEncoding("Shift_JIS"))
            ' cIDX counts only lines that were actually shown, so at most three links are used and
            ' each LinkPath slot lines up with cmLink1 to cmLink3.
            Do While cIDX < 3
                readStr = sr1.ReadLine()
                ' Only the end of the file stops the reading; a blank line is passed over.
                If readStr Is Nothing Then Exit Do
                If readStr = "" Then Continue Do
                strArray = Split(readStr, vbTab)
                ' A line with fewer than three tab fields is padded to three elements, so indexing
                ' fields 1 and 2 cannot throw; for "folder" plus a tab and a label, field 2 is
                ' Nothing and concatenates as empty text.
                If strArray.GetUpperBound(0) < 2 Then
                    ReDim Preserve strArray(2)
                End If
                '----------------------------------------------------------------
                cImage = Nothing

                ' Field 0 selects the icon, field 1 is the label and field 2 is the target; an
                ' unknown type leaves cImage Nothing, so the item shows no icon.
                Select Case strArray(0)
                    Case "file"
                        Try
                            ' If the icon cannot be extracted, for example because the path no
                            ' longer exists, the link is still listed, just without an image.
                            Using ico As Icon = Icon.ExtractAssociatedIcon(strArray(2))
                                cImage = ico.ToBitmap
                            End Using
                        Catch ex As Exception
                            cImage = Nothing
                        End Try

                    Case "folder"
                        cImage = My.Resources.folder.ToBitmap

                    Case "diary"
                        cImage = My.Resources.diary.ToBitmap

                End Select
                '-----------------------------------------------------------------
                Select Case cIDX
                    Case 0
                        cmLink1.Text = strArray(1) & "：" & strArray(2)
                        cmLink1.Visible = True
                        cmLink1.Image = cImage

                    Case 1
                        cmLink2.Text = strArray(1) & "：" & strArray(2)
                        cmLink2.Visible = True
                        cmLink2.Image = cImage

                    Case 2
                        cmLink3.Text = strArray(1) & "：" & strArray(2)
                        cmLink3.Visible = True
                        cmLink3.Image = cImage

                End Select
                ' The click handlers read only this array, so the slot must be written at the same
                ' index as the menu item filled above.
                LinkPath(cIDX) = strArray(2)
                cIDX = cIDX + 1
            Loop
            sr1.Close()
        End If

        ' The menu is coloured before it is shown and appears at the cursor's screen position even
        ' when no link file exists.
        Dim dk As New LorraRia.DarkMode

        dk.DarkMode_ContextMenuStrip_Sub(DarkMode, ContextMenuStrip1, BaseMiddleColor2)
        ContextMenuStrip1.Show(New Point(Cursor.Position.X, Cursor.Position.Y))
    End Sub

    ''' <summary>
    ''' Each link handler passes the LinkPath slot that matches its own item, together with the
    ''' selected tab index and this form.
    ''' </summary>
    Private Sub cmLink1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmLink1.Click
        Dim lnk As New TRZR_LinkFile.NX.clsFileLinkClick

        lnk.FileLinkClick(LinkPath(0), TabControl1.SelectedIndex, Me)
    End Sub

    Private Sub cmLink2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmLink2.Click
        Dim lnk As New TRZR_LinkFile.NX.clsFileLinkClick

        lnk.FileLinkClick(LinkPath(1), TabControl1.SelectedIndex, Me)
    End Sub

    Private Sub cmLink3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmLink3.Click
        Dim lnk As New TRZR_LinkFile.NX.clsFileLinkClick

        lnk.FileLinkClick(LinkPath(2), TabControl1.SelectedIndex, Me)
    End Sub

    Private Sub PictureBox5_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim cntMenu As System.Windows.Forms.ToolStripMenuItem = Nothing
        Dim imageIcon As Image
        Dim PbIdx As Short
        Dim objDate As Date
        Dim strDate As String
        Dim workString As String

        ' The day is derived the same way as for the link menu: the last name character is added
        ' as days to startDate.
        PbIdx = Microsoft.VisualBasic.Strings.Right(sender.name, 1)

        objDate = CDate(startDate)
        objDate = objDate.AddDays(PbIdx)
        strDate = objDate.ToString("yyyyMMdd")
        '-----------------------------------------------------------------
        workString = VideoInfoFolderPath & strDate
        ' The index is VideoInfoFolderPath, then the yyyyMMdd folder, then yyyyMMdd.xml inside it;
        ' the video thumbnail names are resolved against the same folder.
        videoXmlFile = workString & "\" & strDate & ".xml"
        If videoXmlInitializeFunction() Then
            VideoKensu = videoXmlReadFunction()

            ' With a count of zero, no menu appears and any items from an earlier build are left
            ' in place.
            If VideoKensu > 0 Then
                ContextMenuStrip2.Items.Clear()

                ' The loop reads imgFNameArray, videoTitleArray and videoPathArray at the same
                ' index, so all three must hold at least VideoKensu entries.
                For i As Integer = 0 To VideoKensu - 1
                    Try

                        ' Backslashes are replaced with the platform separator before the
                        ' thumbnail is loaded.
                        Dim imageStream As New Bitmap((workString & "\" & imgFNameArray(i)).Replace("\", IO.Path.DirectorySeparatorChar))

                        ' Thumbnails are scaled to 60 pixels wide with the aspect ratio kept; a
                        ' 320 by 240 image becomes 60 by 45. If loading fails, the entry appears
                        ' without an image.
                        imageIcon = New Bitmap(imageStream, 60, 60 * (imageStream.Height / imageStream.Width))
                    Catch ex As Exception
                        imageIcon = Nothing
                    End Try
                    cntMenu = New ToolStripMenuItem
                    cntMenu.ImageScaling = ToolStripItemImageScaling.None
                    cntMenu.Text = videoTitleArray(i)
                    cntMenu.Image = imageIcon
                    ' The Tag carries the video path that ContextMenuStrip2_ItemClicked starts.
                    cntMenu.Tag = videoPathArray(i)
                    ContextMenuStrip2.Items.Add(cntMenu)
                Next

                '-----------------------
                Dim itemSeparator As New ToolStripSeparator
                ' The separator and the cancel item get an empty Tag so that the click handler
                ' ignores them.
                itemSeparator.Tag = ""
                ContextMenuStrip2.Items.Add(itemSeparator)

                'キャンセルボタン表示
                cntMenu = New ToolStripMenuItem
                cntMenu.Text = "キャンセル"
                cntMenu.Tag = ""
                ContextMenuStrip2.Items.Add(cntMenu)

                Dim dk As New LorraRia.DarkMode

                dk.DarkMode_ContextMenuStrip_Sub(DarkMode, ContextMenuStrip2, BaseMiddleColor2)
                ContextMenuStrip2.Show(New Point(Cursor.Position.X, Cursor.Position.Y))
            End If
        End If
    End Sub

    Private Sub ContextMenuStrip2_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ContextMenuStrip2.ItemClicked
        ' An empty Tag marks the separator or cancel item, so nothing is started for those.
        If e.ClickedItem.Tag <> "" Then
            Try
                ' The path is opened with its associated program; any failure is reported in a
                ' message box that includes the path.
                Process.Start(e.ClickedItem.Tag)
            Catch ex As Exception
                MsgBox("動画ファイルが異常なため、再生することができません" & vbCrLf & vbCrLf & e.ClickedItem.Tag, MsgBoxStyle.Critical Or MsgBoxStyle.MsgBoxSetForeground, "徒然Diary.NX")
            End Try
        End If
    End Sub

    Private Sub RichTextBox2_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkClickedEventArgs)
        Dim html As New LorraRia.HtmlLinkClicked

        ' The clicked link text is handed to the shared helper unchanged.
        html.HtmlLinkClicked(e.LinkText)
    End Sub

    Private Sub DataGridViewInitSub()
        ' NullValue is cleared so that an empty image cell draws nothing instead of the grid's
        ' default missing-image placeholder.
        Dim imageColumn As New DataGridViewImageColumn

        With imageColumn
            .Name = "天"
            .ValuesAreIcons = False
            .Image = Nothing
            .ImageLayout = DataGridViewImageCellLayout.Normal
            .Description = "イメージ"
            .DefaultCellStyle.NullValue = Nothing
        End With


        With DataGridView1
            .BorderStyle = BorderStyle.None
            .MultiSelect = False
            ' Setting ColumnCount to zero removes any existing columns, so calling this again does
            ' not stack up extra columns.
            .ColumnCount = 0
            .Columns.Add(New DataGridViewTextBoxColumn)
            .Columns.Add(imageColumn)
            .Columns.Add(New DataGridViewTextBoxColumn)
            ' The fixed 31 rows match the divisor used in NoteViewNormalSizeSub, and the two
            ' values must stay in step.
            .RowCount = 31
            .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
            .ScrollBars = ScrollBars.Vertical
            .ColumnHeadersVisible = False
            .Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            .Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            .Columns(2).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            .Columns(0).Width = 70
            .Columns(1).Width = 25

            .Columns(2).Width = .Columns(2).MinimumWidth
            .Columns(2).FillWeight = 100
            .RowHeadersVisible = False
            .ShowCellToolTips = False
            .CellBorderStyle = DataGridViewCellBorderStyle.None
            .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

            For i As Integer = 0 To .ColumnCount - 1
                .Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
            Next i

            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .ClearSelection()
        End With
    End Sub
    ''' <summary>
    ''' The grid draws its own borders: each cell is painted without its border, then a silver line
    ''' is drawn along the bottom of every row and along the top of row 0 only. Lines in the third
    ''' column stop 8 pixels short of the right edge. Row-header cells (column -1) keep the default
    ''' painting.
    ''' </summary>
    Private Sub DataGridView1_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles DataGridView1.CellPainting
        Dim pn As System.Drawing.Pen

        If e.ColumnIndex <> -1 Then
            pn = New Pen(Color.Silver, 1)
            ' Not Border is a bitwise complement; PaintPartSub ANDs it with e.PaintParts, which
            ' removes only the Border flag.
            PaintPartSub(e, Not DataGridViewPaintParts.Border)

            If e.RowIndex = 0 Then
                If (e.ColumnIndex = 0) Or (e.ColumnIndex = 1) Then
                    TopLineDrawSub(False, e, pn)
                Else
                    TopLineDrawSub(True, e, pn)
                End If
            End If

            If (e.ColumnIndex = 0) Or (e.ColumnIndex = 1) Then
                BottomLineDrawSub(False, e, pn)
            Else
                BottomLineDrawSub(True, e, pn)
            End If
            ' Handled stops the grid from painting the cell again over the custom lines.
            e.Handled = True
            pn.Dispose()
        End If
    End Sub
    Private Sub TopLineDrawSub(rightCol As Boolean, e As DataGridViewCellPaintingEventArgs, pn As Pen)
        If rightCol = False Then
            e.Graphics.DrawLine(pn, e.CellBounds.X, e.CellBounds.Top, e.CellBounds.Right, e.CellBounds.Top)
        Else
            e.Graphics.DrawLine(pn, e.CellBounds.X, e.CellBounds.Top, e.CellBounds.Right - 8, e.CellBounds.Top)
        End If
    End Sub
    Private Sub BottomLineDrawSub(rightCol As Boolean, e As DataGridViewCellPaintingEventArgs, pn As Pen)
        If rightCol = False Then
            ' Bottom lies just outside the cell, so the line is drawn one pixel up to stay inside
            ' the cell's own area.
            e.Graphics.DrawLine(pn, e.CellBounds.X, e.CellBounds.Bottom - 1, e.CellBounds.Right, e.CellBounds.Bottom - 1)
        Else
            e.Graphics.DrawLine(pn, e.CellBounds.X, e.CellBounds.Bottom - 1, e.CellBounds.Right - 8, e.CellBounds.Bottom - 1)
        End If
    End Sub

    Private Sub PaintPartSub(e As System.Windows.Forms.DataGridViewCellPaintingEventArgs, PaintPartsBool As DataGridViewPaintParts)
        Dim PRt As System.Windows.Forms.DataGridViewPaintParts
        PRt = e.PaintParts And PaintPartsBool

        e.Paint(e.ClipBounds, PRt)
    End Sub
    Private Sub NoteViewNormalSizeSub()
        Dim RowHeaderHeight As Integer

        ' The floating division is rounded on assignment; a height of 640 with a 23-pixel header
        ' gives 617 / 31, about 19.9, which becomes 20.
        RowHeaderHeight = (DataGridView1.Height - DataGridView1.ColumnHeadersHeight) / 31

        For i As Integer = 0 To DataGridView1.RowCount - 1
            DataGridView1.Rows(i).Height = RowHeaderHeight
        Next i

        ' The anchor is cleared while the height is changed and then restored, so the grid's
        ' anchored distances are taken again from the corrected height. With 20-pixel rows the
        ' grid becomes 20 * 31 + 23 = 643 pixels, which the rows fill exactly.
        DataGridView1.Anchor = AnchorStyles.None
        DataGridView1.Height = RowHeaderHeight * 31 + DataGridView1.ColumnHeadersHeight
        DataGridView1.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right


        ' Label12 and Label13 share equally the space left of Splitter1 once Label16 and a
        ' 10-pixel margin are removed; with Splitter1.Left 560, Label12.Left 10 and Label16.Width
        ' 40, each gets 250.
        Label12.Width = (Splitter1.Left - Label12.Left - Label16.Width - 10) / 2


        '-------------------------------------
        Label16.Left = Label12.Right + 4
        Label13.Left = Label16.Right + 4

        Label13.Width = Label12.Width - 4
        '-------------------------------------
        Panel1_0.Size = New Size(Label12.Width - 36, (Label12.Height - 46) / 4)
        Panel1_1.Size = New Size(Panel1_0.Width, Panel1_0.Height)
        Panel1_2.Size = New Size(Panel1_0.Width, Panel1_0.Height)
        Panel1_3.Size = New Size(Panel1_0.Width, Panel1_0.Height)

        Panel1_0.Top = Label8_0.Bottom
        Panel1_1.Top = Panel1_0.Bottom + 2
        Panel1_2.Top = Panel1_1.Bottom + 2
        Panel1_3.Top = Panel1_2.Bottom + 2

        '-------------------------------------
        Panel1_4.Location = New System.Drawing.Point(Label13.Left + 22, Panel1_0.Top)
        Panel1_4.Size = New Size(Label13.Width - 32, Panel1_0.Height)

        Panel1_5.Location = New System.Drawing.Point(Panel1_4.Left, Panel1_1.Top)
        Panel1_5.Size = New Size(Panel1_4.Width, Panel1_1.Height)

        Panel1_6.Location = New System.Drawing.Point(Panel1_4.Left, Panel1_2.Top)
        Panel1_6.Size = New Size(Panel1_4.Width, Panel1_2.Height)

        '-------------------------------------
        Label14_0.Top = (Panel1_0.Top + Panel1_0.Height / 2)
        Label14_0.Left = Label12.Right - 12
        Label14_0.Width = 56

        Label14_1.Top = Panel1_2.Top - 8
        Label14_1.Left = Label14_0.Left
        Label14_1.Width = 56

        Label14_2.Top = (Panel1_3.Top + Panel1_3.Height / 3)
        Label14_2.Left = Label14_0.Left
        Label14_2.Width = 56

        Label15_0.Top = Label14_0.Top - 4
        Label15_0.Left = Label14_0.Left - 9

        Label15_1.Top = Label14_1.Top - 4
        Label15_1.Left = Label15_0.Left
        Label15_2.Top = Label14_2.Top - 4
        Label15_2.Left = Label15_0.Left

        Label15_3.Top = Label15_0.Top
        Label15_3.Left = Label13.Left + 4
        Label15_4.Top = Label15_1.Top
        Label15_4.Left = Label15_3.Left
        Label15_5.Top = Label15_2.Top
        Label15_5.Left = Label15_3.Left

        '-------------------------------------
        Label17_0.Top = Label16.Top + 30
        Label17_0.Left = Label16.Left + 8

        ' Label17_1 and Label17_2 sit halfway between consecutive Label14 tops.
        Label17_1.Top = (Label14_0.Top + ((Label14_1.Top - Label14_0.Top) / 2))
        Label17_1.Left = Label17_0.Left

        Label17_2.Top = (Label14_1.Top + ((Label14_2.Top - Label14_1.Top) / 2))
        Label17_2.Left = Label17_0.Left

        Label17_3.Top = Label16.Top + Label16.Height - 30 - Label17_3.Height
        Label17_3.Left = Label17_0.Left

        '-------------------------------------
        For i As Integer = 1 To 6
            Label7(i).BringToFront()
        Next

        ' PictureBox4 is a flat array of seven groups of PicMaxKensu boxes; group j uses indices
        ' j*PicMaxKensu onward, so a PicMaxKensu of 4 gives group 2 indices 8 to 11. Each box in a
        ' group sits one pixel right of the previous one.
        For j As Integer = 0 To 6
            PictureBox4(j * PicMaxKensu).Location = New Point(0, 0)
            For i As Integer = 1 To PicMaxKensu - 1
                PictureBox4(j * PicMaxKensu + i).Location = New Point(PictureBox4((j * PicMaxKensu) + i - 1).Right + 1, 0)
            Next
        Next

        PictureBox7.Location = New Point(Label12.Right - PictureBox7.Width, Label12.Bottom - PictureBox7.Height)
        PictureBox8.Location = New Point(Label13.Right - PictureBox8.Width, Label13.Bottom - PictureBox8.Height)
        Label8_0.Left = Panel1(0).Right - 50
        Label8_1.Left = Panel1(4).Right - 60

        ' Integer division centres ToolStrip3 under Label13.
        ToolStrip3.Left = Label13.Left + ((Label13.Width - ToolStrip3.Width) \ 2)
    End Sub
    Private Sub Disp7And31Sub()
        DateTimePicker1.Value = currDate

        If LargeIdx >= 0 Then
            NoteViewHeightResetSub()
        End If

        ' Disp31Sw becomes True only when the picker's year or month differs from the saved
        ' YearSave or MonthSave strings.
        Disp31Sw = IIf(((YearSave <> Format(DateTimePicker1.Value, "yyyy")) OrElse (MonthSave <> Format(DateTimePicker1.Value, "MM"))), True, False)

        ' StartDateCompSub runs before Disp7Sub, and the picker value is set beforehand.
        StartDateCompSub()
        Disp7Sub()
    End Sub
    ''' <summary>
    ''' "Get" reads the window state, bounds and splitter position from the registry, and "Save"
    ''' writes them; any other value does nothing. A stored value that is not numeric makes CInt
    ''' throw.
    ''' </summary>
    Private Sub NoteView_RegistrySub(ByRef Syori As String)

        Select Case Syori
            Case "Get"
                Dim cState As Integer

                cState = CInt(GetSetting("TALNOREL_Diary.NP", "NoteView", "wState", CStr(CInt(Me.WindowState))))

                ' Saved bounds are applied only when the saved state is 0 (normal), so maximised
                ' bounds are not restored as a normal window size.
                If cState = 0 Then
                    Me.Left = CInt(GetSetting("TALNOREL_Diary.NP", "NoteView", "LeftPos", CStr(0)))
                    Me.Top = CInt(GetSetting("TALNOREL_Diary.NP", "NoteView", "TopPos", CStr(0)))
                    Me.Width = CInt(GetSetting("TALNOREL_Diary.NP", "NoteView", "Width", CStr(760)))
                    Me.Height = CInt(GetSetting("TALNOREL_Diary.NP", "NoteView", "Height", CStr(640)))
                End If

                Me.WindowState = cState

                ' The split is restored by setting Panel4's width from the value that "Save" takes
                ' from Splitter1.Left.
                Panel4.Width = CInt(GetSetting("TALNOREL_Diary.NP", "NoteView", "SplitterLeft", CStr(560)))

            Case "Save"
                SaveSetting("TALNOREL_Diary.NP", "NoteView", "wState", CStr(CInt(Me.WindowState)))
                SaveSetting("TALNOREL_Diary.NP", "NoteView", "LeftPos", CStr(Me.Left))
                SaveSetting("TALNOREL_Diary.NP", "NoteView", "TopPos", CStr(Me.Top))
                SaveSetting("TALNOREL_Diary.NP", "NoteView", "Width", CStr(Me.Width))
                SaveSetting("TALNOREL_Diary.NP", "NoteView", "Height", CStr(Me.Height))

                SaveSetting("TALNOREL_Diary.NP", "NoteView", "SplitterLeft", CStr(Splitter1.Left))


        End Select
    End Sub
End Class
End Namespace
