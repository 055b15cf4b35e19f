' Builds the form's seven day panels at run time and handles hover, click and tooltip behaviour
' for them and for the grid and tool strips. controlArrayDefineSub treats each designer-placed
' index-0 control as a template: it clones it into indices 1 to 6 and attaches shared handlers.
' Those handlers recover the day index by parsing the digit suffix of the sender's Name, so that
' naming scheme ties the two halves together. NoteViewHeightLargeSub and NoteViewHeightResetSub
' share LargeIdx, which records the enlarged panel or -1 when none is enlarged. loadSw gates most
' hover effects.
Imports LorraRia
Imports System.Drawing.Printing
Namespace JaldaZa.NX
Partial Public Class frmNoteView
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Must run once, before any handler fires, because every handler indexes these arrays; a
    ''' second call would replace the array entries and attach every handler again. Each copy reads
    ''' only the properties listed from its template, so anything else set in the designer on the
    ''' index-0 control does not carry over.
    ''' </summary>
    Private Sub controlArrayDefineSub()
        '**************************************************************************
        Panel1(0) = Panel1_0
        Panel1(1) = Panel1_1
        Panel1(2) = Panel1_2
        Panel1(3) = Panel1_3
        Panel1(4) = Panel1_4
        Panel1(5) = Panel1_5
        Panel1(6) = Panel1_6
        '**************コントロール配列の設定*************************************
        '日付ラベルのコントロール配列化
        Label1(0) = Label1_0
        ' The label copies get no Name, since no handler here needs to find their index.
        For y = 1 To 6
            Label1(y) = New Label
            Label1(y).Location = Label1(0).Location
            Label1(y).BorderStyle = Label1(0).BorderStyle
            Label1(y).TextAlign = Label1(0).TextAlign
            Label1(y).Font = Label1(0).Font
            Label1(y).AutoSize = Label1(0).AutoSize
            Panel1(y).Controls.Add(Label1(y))
        Next
        '天気アイコン１のコントロール配列化
        image5(0) = Image5_0
        For a = 1 To 6
            image5(a) = New System.Windows.Forms.PictureBox
            image5(a).Size = image5(0).Size
            image5(a).Location = image5(0).Location
            image5(a).Anchor = image5(0).Anchor
            image5(a).SizeMode = image5(0).SizeMode
            ' The suffix matters: Image5_MouseEnter reads the single character after the
            ' 7-character prefix as the day offset.
            image5(a).Name = "Image5_" & a.ToString("0")
            Panel1(a).Controls.Add(image5(a))
        Next
        '天気アイコン１のコントロール配列のイベント設定
        For nn = 0 To 6
            AddHandler image5(nn).MouseEnter, AddressOf Image5_MouseEnter
            AddHandler image5(nn).MouseLeave, AddressOf Image5_MouseLeave
        Next
        'アイコンのコントロール配列化
        PictureBox9(0) = PictureBox9_0
        For y = 1 To 6
            PictureBox9(y) = New System.Windows.Forms.PictureBox
            PictureBox9(y).Size = PictureBox9(0).Size
            PictureBox9(y).Location = PictureBox9(0).Location
            PictureBox9(y).Anchor = PictureBox9(0).Anchor
            PictureBox9(y).SizeMode = PictureBox9(0).SizeMode
            PictureBox9(y).Image = PictureBox9(0).Image
            PictureBox9(y).Cursor = PictureBox9(0).Cursor
            ' PictureBox9 handlers read the character at position 12, right after "PictureBox9_",
            ' so the index must stay a single digit.
            PictureBox9(y).Name = "PictureBox9_" & y.ToString("0")
            Panel1(y).Controls.Add(PictureBox9(y))
        Next
        'アイコンのコントロール配列のイベント設定
        For nn = 0 To 6
            AddHandler PictureBox9(nn).MouseEnter, AddressOf PictureBox9_MouseEnter
            AddHandler PictureBox9(nn).MouseLeave, AddressOf PictureBox9_MouseLeave
            AddHandler PictureBox9(nn).MouseClick, AddressOf PictureBox9_MouseClick
        Next
        'RichTextBox2のコントロール配列の設定
        RichTextBox2(0) = RichTextBox2_0
        RichTextBox2(0).LanguageOption = RichTextBoxLanguageOptions.AutoFont  '4/6
        AddHandler RichTextBox2(0).LinkClicked, AddressOf RichTextBox2_LinkClicked
        AddHandler RichTextBox2(0).VScroll, AddressOf RichTextBox2_VScroll
        '右クリックメニュー（クリップボードにコピー）の設定
        AddHandler RichTextBox2(0).MouseDown, AddressOf RichTextBox2_MouseDown
        AddHandler RichTextBox2(0).MouseUp, AddressOf RichTextBox2_MouseUp
        AddHandler RichTextBox2(0).MouseEnter, AddressOf RichTextBox2_MouseEnter
        AddHandler RichTextBox2(0).MouseLeave, AddressOf RichTextBox2_MouseLeave
        '
        For y = 1 To 6
            RichTextBox2(y) = New RichTextBox
            ' RichTextBox2 handlers parse everything from position 13 on, so this name, together
            ' with the designer name of index 0, is how a shared handler knows its panel.
            RichTextBox2(y).Name = "RichTextBox2_" & y
            RichTextBox2(y).Size = RichTextBox2(0).Size
            RichTextBox2(y).Location = RichTextBox2(0).Location
            RichTextBox2(y).BackColor = RichTextBox2(0).BackColor
            RichTextBox2(y).Anchor = RichTextBox2(0).Anchor
            RichTextBox2(y).BorderStyle = RichTextBox2(0).BorderStyle
            RichTextBox2(y).DetectUrls = RichTextBox2(0).DetectUrls
            RichTextBox2(y).LanguageOption = RichTextBox2(0).LanguageOption
            RichTextBox2(y).Font = RichTextBox2(0).Font
            Panel1(y).Controls.Add(RichTextBox2(y))
            '二つ以降
            AddHandler RichTextBox2(y).LinkClicked, AddressOf RichTextBox2_LinkClicked
            AddHandler RichTextBox2(y).VScroll, AddressOf RichTextBox2_VScroll
            AddHandler RichTextBox2(y).MouseDown, AddressOf RichTextBox2_MouseDown
            AddHandler RichTextBox2(y).MouseUp, AddressOf RichTextBox2_MouseUp
            AddHandler RichTextBox2(y).MouseEnter, AddressOf RichTextBox2_MouseEnter
            AddHandler RichTextBox2(y).MouseLeave, AddressOf RichTextBox2_MouseLeave
        Next
        '
        Label7(0) = Label7_0
        '###+++ 2020/11/29追加
        If DarkMode Then
            ' The colour is changed on the template before the loop, so the six copies inherit
            ' white through the BackColor copy.
            Label7(0).BackColor = Color.White
        End If
        '###++ 2020/11/29追加
        For y = 1 To 6
            Label7(y) = New Label
            Label7(y).Size = Label7(0).Size
            Label7(y).Location = Label7(0).Location
            Label7(y).Anchor = Label7(0).Anchor
            Label7(y).BackColor = Label7(0).BackColor
            Panel1(y).Controls.Add(Label7(y))
        Next
        '
        Label6(0) = Label6_0
        '###+++ 2020/11/29追加
        If DarkMode Then
            Label6(0).BackColor = Color.White
        End If
        '###++ 2020/11/29追加
        For y = 1 To 6
            Label6(y) = New Label
            Label6(y).Size = Label6(0).Size
            Label6(y).Location = Label6(0).Location
            Label6(y).Anchor = Label6(0).Anchor
            Label6(y).BackColor = Label6(0).BackColor
            Panel1(y).Controls.Add(Label6(y))
        Next

        'Panel1(0～6)の上にパネル「PicBase」(PicBase_0～6)が乗っている
        PicBase(0) = PicBase_0
        For y = 1 To 6
            PicBase(y) = New Panel
            PicBase(y).Name = "PicBase_" & y
            PicBase(y).BorderStyle = PicBase(0).BorderStyle
            PicBase(y).Location = PicBase(0).Location
            PicBase(y).Anchor = PicBase(0).Anchor
            PicBase(y).BackColor = PicBase(0).BackColor
            PicBase(y).Visible = True
            Panel1(y).Controls.Add(PicBase(y))
        Next
        'Panel1(0～6)の上にピクチャーボックス「PictureBox2」(PictureBox2_0～6)が表示されている
        PictureBox2(0) = PictureBox2_0
        AddHandler PictureBox2(0).MouseEnter, AddressOf PictureBox2_MouseEnter
        AddHandler PictureBox2(0).MouseLeave, AddressOf PictureBox2_MouseLeave
        AddHandler PictureBox2(0).MouseClick, AddressOf PictureBox2_Click
        'PictureBox2の初期設定
        For y = 1 To 6
            PictureBox2(y) = New PictureBox
            PictureBox2(y).Name = "PictureBox2_" & y
            PictureBox2(y).BorderStyle = PictureBox2(0).BorderStyle
            PictureBox2(y).Anchor = PictureBox2(0).Anchor
            PictureBox2(y).Location = PictureBox2(0).Location
            PictureBox2(y).Size = PictureBox2(0).Size
            Panel1(y).Controls.Add(PictureBox2(y))
            'イベントの設定
            AddHandler PictureBox2(y).MouseEnter, AddressOf PictureBox2_MouseEnter
            AddHandler PictureBox2(y).MouseLeave, AddressOf PictureBox2_MouseLeave
            'クリックイベントの追加 10/21
            AddHandler PictureBox2(y).MouseClick, AddressOf PictureBox2_Click
        Next
        '
        PictureBox4(0) = PictureBox4_000
        AddHandler PictureBox4(0).MouseHover, AddressOf PictureBox4_MouseHover
        AddHandler PictureBox4(0).MouseLeave, AddressOf PictureBox4_MouseLeave
        AddHandler PictureBox4(0).MouseUp, AddressOf PictureBox4_MouseUp
        'PictureBox4のコントロール配列の設定（PicBaseごとにPicMaxKensu個）  'MAR10
        For n = 0 To 6
            For m = 0 To PicMaxKensu - 1
                ' Index 0 is the designer control PictureBox4_000 and is already wired above, so
                ' only that one slot is skipped.
                If n * PicMaxKensu + m > 0 Then
                    PictureBox4(n * PicMaxKensu + m) = New PictureBox
                    PictureBox4(n * PicMaxKensu + m).Name = "PictureBox4_" & (n * PicMaxKensu + m).ToString("000")  'MAR10
                    PictureBox4(n * PicMaxKensu + m).BorderStyle = PictureBox4(0).BorderStyle
                    PictureBox4(n * PicMaxKensu + m).Size = PictureBox4(0).Size
                    PictureBox4(n * PicMaxKensu + m).SizeMode = PictureBoxSizeMode.StretchImage
                    PicBase(n).Controls.Add(PictureBox4(n * PicMaxKensu + m))
                    'MARCH9
                    'イベントの設定
                    AddHandler PictureBox4(n * PicMaxKensu + m).MouseHover, AddressOf PictureBox4_MouseHover
                    AddHandler PictureBox4(n * PicMaxKensu + m).MouseLeave, AddressOf PictureBox4_MouseLeave
                    AddHandler PictureBox4(n * PicMaxKensu + m).MouseUp, AddressOf PictureBox4_MouseUp
                End If
            Next
        Next
        '
        '###NOV.11; 新規で追加した PictureBox5 のコントロール配列の初期設定
        PictureBox5(0) = PictureBox5_0
        ' All seven PictureBox5 controls start hidden, and each copy reads Visible separately, so
        ' it is also set to False inside the loop.
        PictureBox5(0).Visible = False
        AddHandler PictureBox5(0).MouseMove, AddressOf PictureBox5_MouseMove
        For y = 1 To 6
            PictureBox5(y) = New PictureBox
            PictureBox5(y).Name = "PictureBox5_" & y
            PictureBox5(y).BorderStyle = PictureBox5(0).BorderStyle
            PictureBox5(y).Anchor = PictureBox5(0).Anchor
            PictureBox5(y).Location = PictureBox5(0).Location
            PictureBox5(y).Size = PictureBox5(0).Size
            PictureBox5(y).SizeMode = PictureBox5(0).SizeMode
            PictureBox5(y).Image = PictureBox5(0).Image
            PictureBox5(y).Cursor = PictureBox5(0).Cursor
            PictureBox5(y).Visible = False
            Panel1(y).Controls.Add(PictureBox5(y))
            AddHandler PictureBox5(y).MouseMove, AddressOf PictureBox5_MouseMove
        Next
        '###NOV.11; 新規で追加した PictureBox5 のコントロール配列の初期設定
        '###NOV.22; “履歴”用の RichTextBox の初期設定
        For y = 0 To 6
            ' These boxes are created but never added to a parent, so they only hold content and
            ' are never shown.
            RtfOriginal(y) = New RichTextBox
            RtfCurrent(y) = New RichTextBox
        Next
    End Sub

    ''' <summary>
    ''' Draws dotted silver rule lines across each day's text box, straight onto the control surface
    ''' obtained from CreateGraphics.
    ''' </summary>
    Private Sub GridDrawSub()

        Dim myPen As Pen = New Pen(Color.Silver, 1)
        myPen.DashStyle = Drawing.Drawing2D.DashStyle.Dot

        '罫線描画処理
        Dim upperB As Integer = Panel1.GetUpperBound(0)
        For idx As Integer = 0 To upperB
            Dim tempFont As Font = New Font(RichTextBox2(idx).Font.FontFamily, RichTextBox2(idx).Font.Size)
            Dim g As Graphics = RichTextBox2(idx).CreateGraphics()
            Dim y As Integer = 0
            Dim ln As Integer = 0
            Do
                ln = ln + 1
                Dim startIdx As Integer = RichTextBox2(idx).GetFirstCharIndexFromLine(ln)
                If startIdx > 0 Then
                    y = RichTextBox2(idx).GetPositionFromCharIndex(startIdx).Y - 2
                Else
                    y = y + tempFont.Height + 8
                    ' The loop can only end in this branch, so it walks every real text line first
                    ' and then fills the empty area down to the client height.
                    If y >= RichTextBox2(idx).ClientSize.Height Then
                        Exit Do
                    End If
                End If
                g.DrawLine(myPen, 1, y, RichTextBox2(idx).ClientSize.Width - 2, y)
            Loop
            ' The Graphics object and the font copy are disposed for each box; the pen is shared
            ' and disposed once after the loop.
            g.Dispose()
            tempFont.Dispose()
        Next
        myPen.Dispose()

    End Sub

    Private Sub toolTipTextSub()

        ToolTip1.SetToolTip(DateTimePicker1, "表示する年月日を指定する")
        ToolTip1.SetToolTip(Splitter1, "ここを左右にドラッグして領域サイズを変更することができます")     'MAY31

    End Sub

    ''' <summary>
    ''' Shows the weather tooltip for the icon of one day panel, at the icon's centre. The day is
    ''' startDate plus the panel index: the icon of panel 3 gives startDate + 3 days. CDate needs
    ''' startDate to be a parseable date.
    ''' </summary>
    Private Sub Image5_MouseEnter(sender As Object, e As EventArgs)

        If loadSw Then
            Dim BashoY As Integer = CInt(DirectCast(sender, PictureBox).Name.Substring(7, 1))
            Dim startDt As Date = CDate(startDate)
            Dim DispDt As Date = startDt.AddDays(BashoY)
            Dim ToolTipLocation As Point = New Point(DirectCast(sender, PictureBox).Width \ 2, DirectCast(sender, PictureBox).Height \ 2)
            Call WeatherToolTipSub(DispDt, DirectCast(sender, PictureBox), ToolTipLocation, ToolTip1)

        End If

    End Sub

    Private Sub Image5_MouseLeave(sender As Object, e As EventArgs)

        ToolTip1.Hide(DirectCast(sender, PictureBox))

    End Sub

    ''' <summary>
    ''' Column 1 keeps its date as a string in the cell Tag, and a cell with no Tag shows no
    ''' tooltip. Column 2 highlights the whole row, but only when column 0 has a value.
    ''' </summary>
    Private Sub DataGridView1_CellMouseEnter(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellMouseEnter

        If loadSw Then      'JAN29 loadSw=TrueのときだけCellMouseEnterで動作する
            If e.RowIndex <> -1 Then
                Select Case e.ColumnIndex
                    Case 1
                        '天気のイメージが表示されている部分
                        If DataGridView1.Item(e.ColumnIndex, e.RowIndex).Tag IsNot Nothing Then
                            Dim DispDt As Date = CDate(DataGridView1.Item(e.ColumnIndex, e.RowIndex).Tag.ToString)
                            Dim rtn As Rectangle = Me.DataGridView1.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, False)
                            ' The tooltip point is relative to the grid, so it uses the cell's
                            ' display rectangle and not the mouse position.
                            Dim ToolTipLocation As Point = New Point(CInt(rtn.Location.X + rtn.Width / 2), CInt(rtn.Location.Y + rtn.Height / 2))
                            Call WeatherToolTipSub(DispDt, DataGridView1, ToolTipLocation, ToolTip1)
                        End If
                    Case 2
                        '２列目=日記の部分
                        If DataGridView1.Item(0, e.RowIndex).Value <> "" Then
                            DataGridView1.Item(0, e.RowIndex).Style.BackColor = If(DarkMode, Color.DarkSlateGray, Color.Lavender) 'APR25 'JUL27
                            DataGridView1.Item(1, e.RowIndex).Style.BackColor = If(DarkMode, Color.DarkSlateGray, Color.Lavender) 'APR25 'JUL27
                            DataGridView1.Item(2, e.RowIndex).Style.BackColor = If(DarkMode, Color.DarkSlateGray, Color.Lavender) 'APR25 'JUL27
                        End If
                End Select
            End If
        End If      'JAN29 loadSw=TrueのときだけCellMouseEnterで動作する

    End Sub
    'JAN29
    Private Sub DataGridView1_CellMouseLeave(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellMouseLeave

        If e.RowIndex <> -1 Then
            DataGridView1.Item(0, e.RowIndex).Style.BackColor = DataGridView1.DefaultCellStyle.BackColor 'APR25
            DataGridView1.Item(1, e.RowIndex).Style.BackColor = DataGridView1.DefaultCellStyle.BackColor 'APR25
            DataGridView1.Item(2, e.RowIndex).Style.BackColor = DataGridView1.DefaultCellStyle.BackColor 'APR25
        End If
        ToolTip1.Hide(DataGridView1)

    End Sub 'JAN29

    '右クリックメニューの設定（クリップボードにコピー）
    Private Sub RichTextBox2_MouseDown(sender As Object, e As MouseEventArgs)

        ' SelIdx is saved here because ContextMenuStrip3_ItemClicked gets the menu item, not the
        ' text box, as its sender.
        If e.Button = MouseButtons.Right Then
            Dim clsDarkMode As New DarkMode()
            clsDarkMode.DarkMode_ContextMenuStrip_Sub(DarkMode, ContextMenuStrip3, BaseMiddleColor2)
            SelIdx = CInt(DirectCast(sender, RichTextBox).Name.Substring(13))
            ContextMenuStrip3.Show(New Point(Cursor.Position.X, Cursor.Position.Y))
        End If

    End Sub

    ''' <summary>
    ''' Copies either the selection or, when nothing is selected, the whole text of the text box
    ''' recorded in SelIdx. The text goes through a temporary RichTextBox so the DarkMode helper can
    ''' change its formatting before the final copy to the clipboard.
    ''' </summary>
    Private Sub ContextMenuStrip3_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ContextMenuStrip3.ItemClicked

        Select Case e.ClickedItem.Name
            Case "csCopy"
                'クリップボードにコピーするために別のRichTextBoxに貼り付け
                If RichTextBox2(SelIdx).SelectionLength = 0 Then
                    RichTextBox2(SelIdx).SelectAll()
                    RichTextBox2(SelIdx).Copy()
                    ' Clearing the selection after SelectAll leaves the box looking as it did
                    ' before the copy.
                    RichTextBox2(SelIdx).SelectionLength = 0
                Else
                    RichTextBox2(SelIdx).Copy()
                End If
                Dim newRt As RichTextBox = New RichTextBox()      'JUL30
                ' The temporary box reads the formatted text back from the clipboard, so the copy
                ' above must come first.
                newRt.Paste()
                Dim clsDarkMode As New DarkMode()
                clsDarkMode.DarkMode_RichTextBox_Sub_2(DarkMode, newRt)
                newRt.SelectAll()
                newRt.Copy()
                ' The final copy has already replaced the clipboard content, so disposing the
                ' temporary box does not lose it.
                newRt.Dispose()
        End Select

    End Sub

    ''' <summary>
    ''' On hover, swaps in the PictureBox10 image and shows a balloon hint. When this panel is
    ''' already enlarged (LargeIdx), the hint says a click restores the size and stays 10 seconds;
    ''' otherwise it says a click enlarges the day's note and stays 5 seconds.
    ''' </summary>
    Private Sub PictureBox9_MouseEnter(sender As Object, e As EventArgs)

        If loadSw Then
            Dim BashoY As Integer = CInt(DirectCast(sender, PictureBox).Name.Substring(12, 1))
            Dim ToolTipLocation As Point = New Point(DirectCast(sender, PictureBox).Width \ 2, DirectCast(sender, PictureBox).Height \ 2)
            ToolTip1.IsBalloon = True
            ToolTip1.ToolTipIcon = ToolTipIcon.None
            ToolTip1.ToolTipTitle = ""
            If BashoY = LargeIdx Then
                ToolTip1.Show("クリックすると元の大きさに戻ります", DirectCast(sender, PictureBox), ToolTipLocation, 10000)
            Else
                ToolTip1.Show("クリックするとこの日の日記を拡大表示します" & vbCrLf & "日記の領域をクリックしても同じです", DirectCast(sender, PictureBox), ToolTipLocation, 5000)
            End If
            DirectCast(sender, PictureBox).Image = PictureBox10.Image
        End If

    End Sub

    Private Sub PictureBox9_MouseLeave(sender As Object, e As EventArgs)

        ' Restores the idle image from PictureBox11 even when loadSw is False, so the icon cannot
        ' stay in its hover state.
        DirectCast(sender, PictureBox).Image = PictureBox11.Image
        ToolTip1.Hide(DirectCast(sender, PictureBox))

    End Sub

    ''' <summary>
    ''' Toggles the enlarged state of this day, with the same effect as a left click inside the text
    ''' area.
    ''' </summary>
    Private Sub PictureBox9_MouseClick(sender As Object, e As MouseEventArgs)

        Dim BashoY As Integer = CInt(DirectCast(sender, PictureBox).Name.Substring(12, 1))
        NoteViewHeightLargeSub(BashoY)
        Application.DoEvents()
        Me.Invalidate()

    End Sub

    Private Sub RichTextBox2_MouseUp(sender As Object, e As MouseEventArgs)

        If e.Button = MouseButtons.Left Then
            'OCT22 選択されたテキストがない場合のみサイズを戻すように変更
            If DirectCast(sender, RichTextBox).SelectionLength <= 0 Then
                Dim Idx As Integer = CInt(DirectCast(sender, RichTextBox).Name.Substring(13))
                NoteViewHeightLargeSub(Idx)
                Application.DoEvents()
                Me.Invalidate()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Panels 0–3 and 4–6 form two separate stacks. Calling with the current LargeIdx resets that
    ''' stack; any other index enlarges that panel to three times InitialHeight and shrinks its
    ''' neighbours to a third. With InitialHeight 120 in the 0–3 stack, that gives 360 + 3×40 = 480,
    ''' the same as four panels of 120.
    ''' </summary>
    Private Sub NoteViewHeightLargeSub(ByVal Idx As Integer)

        If Idx <> LargeIdx Then
            Dim NSize As Integer = InitialHeight \ 3
            Select Case Idx
                Case 0 To 3
                    For i = 0 To 3
                        If i = Idx Then
                            Panel1(i).Height = InitialHeight * 3
                            RichTextBox2(i).SelectionStart = 0
                            RichTextBox2(i).Focus()
                        Else
                            Panel1(i).Height = NSize
                        End If
                    Next
                    ' Only the panels below the first are moved; the first panel of each stack
                    ' keeps its Top, and the others restack with 2-pixel gaps.
                    Panel1(1).Top = Panel1(0).Bottom + 2
                    Panel1(2).Top = Panel1(1).Bottom + 2
                    Panel1(3).Top = Panel1(2).Bottom + 2
                    ' If the other stack was enlarged, it is reset. That reset reads the old
                    ' LargeIdx, so it has to run before LargeIdx is overwritten below.
                    If LargeIdx >= 4 Then
                        NoteViewHeightResetSub()
                    End If
                Case 4 To 6
                    For i = 4 To 6
                        If i = Idx Then
                            Panel1(i).Height = InitialHeight * 3
                            RichTextBox2(i).SelectionStart = 0
                            RichTextBox2(i).Focus()
                        Else
                            Panel1(i).Height = NSize
                        End If
                    Next
                    Panel1(5).Top = Panel1(4).Bottom + 2
                    Panel1(6).Top = Panel1(5).Bottom + 2
                    If LargeIdx >= 0 And LargeIdx <= 3 Then
                        NoteViewHeightResetSub()
                    End If
            End Select
            LargeIdx = Idx
        Else
            ' Reached when Idx equals LargeIdx, so a second click on the enlarged day restores the
            ' normal heights.
            If LargeIdx >= 0 Then
                NoteViewHeightResetSub()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Puts every panel in the stack named by LargeIdx back to InitialHeight and restacks them,
    ''' then sets LargeIdx to -1 to mean that nothing is enlarged. With LargeIdx already -1, no case
    ''' matches and only the reset to -1 happens.
    ''' </summary>
    Private Sub NoteViewHeightResetSub()

        Select Case LargeIdx
            Case 0 To 3
                Panel1(0).Height = InitialHeight
                Panel1(1).Height = InitialHeight
                Panel1(2).Height = InitialHeight
                Panel1(3).Height = InitialHeight
                Panel1(1).Top = Panel1(0).Bottom + 2
                Panel1(2).Top = Panel1(1).Bottom + 2
                Panel1(3).Top = Panel1(2).Bottom + 2
            Case 4 To 6
                Panel1(4).Height = InitialHeight
                Panel1(5).Height = InitialHeight
                Panel1(6).Height = InitialHeight
                Panel1(5).Top = Panel1(4).Bottom + 2
                Panel1(6).Top = Panel1(5).Bottom + 2
        End Select
        LargeIdx = -1

    End Sub

    ''' <summary>
    ''' Highlights the text box under the mouse, using the same colour as the grid's row highlight.
    ''' </summary>
    Private Sub RichTextBox2_MouseEnter(sender As Object, e As EventArgs)

        If loadSw Then
            Dim Idx As Integer = CInt(DirectCast(sender, RichTextBox).Name.Substring(13))
            RichTextBox2(Idx).BackColor = If(DarkMode, Color.DarkSlateGray, Color.Lavender)
            Application.DoEvents()
            Me.Invalidate()
        End If

    End Sub

    Private Sub RichTextBox2_MouseLeave(sender As Object, e As EventArgs)

        If loadSw Then
            ' While the copy menu is open the highlight is kept, so the box being copied from
            ' stays marked.
            If ContextMenuStrip3.Visible = False Then
                Dim Idx As Integer = CInt(DirectCast(sender, RichTextBox).Name.Substring(13))
                RichTextBox2(Idx).BackColor = If(DarkMode, BaseMiddleColor, Color.White)
                Application.DoEvents()
                Me.Invalidate()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Replaces the strip's own item tooltips with ToolTip1's balloon, set on the whole strip and
    ''' filled from the hovered item's tooltip text. That text is read through late binding on
    ''' sender.
    ''' </summary>
    Private Sub ToolStrip1_MouseEnter_Popup(sender As Object, e As EventArgs) Handles tsTool.MouseEnter, tsHelp.MouseEnter, tsExit.MouseEnter  'OCT6

        ToolStrip1.ShowItemToolTips = False
        ToolTip1.AutoPopDelay = 5000
        ToolTip1.IsBalloon = True
        ToolTip1.SetToolTip(ToolStrip1, sender.tooltiptext)

    End Sub

    Private Sub ToolStrip1_MouseMove(sender As Object, e As MouseEventArgs) Handles ToolStrip1.MouseMove  'OCT6

        ' Once the mouse is over anything that is not a button, the balloon text is cleared and
        ' the built-in item tooltips come back.
        If Not TypeOf ToolStrip1.GetItemAt(e.Location) Is ToolStripButton Then
            ToolTip1.SetToolTip(ToolStrip1, "")
            ToolStrip1.ShowItemToolTips = True
        End If

    End Sub

    ''' <summary>
    ''' The navigation strip does the same, using ToolTip2.
    ''' </summary>
    Private Sub ToolStrip3_MouseEnter(sender As Object, e As EventArgs) Handles TssHome.MouseEnter, TssBackY5.MouseEnter, TssBackY.MouseEnter, TssBackM.MouseEnter, TssBackW.MouseEnter, TssNextW.MouseEnter, TssNextM.MouseEnter, TssNextY.MouseEnter, TssNextY5.MouseEnter    'OCT6

        ToolStrip3.ShowItemToolTips = False
        ToolTip2.AutoPopDelay = 5000
        ToolTip2.IsBalloon = True
        ToolTip2.SetToolTip(ToolStrip3, sender.tooltiptext)

    End Sub

    Private Sub ToolStrip3_MouseMove(sender As Object, e As MouseEventArgs) Handles ToolStrip3.MouseMove  'OCT6

        If Not TypeOf ToolStrip3.GetItemAt(e.Location) Is ToolStripButton Then
            ToolTip2.SetToolTip(ToolStrip3, "")
            ToolStrip3.ShowItemToolTips = True
        End If

    End Sub

    ''' <summary>
    ''' Sizes each ToolTip1 popup to its text as measured in a 12-point font, so the popup fits the
    ''' text.
    ''' </summary>
    Private Sub ToolTip1_Popup(sender As Object, e As PopupEventArgs) Handles ToolTip1.Popup

        Using f As New Font("メイリオ", 12)
            e.ToolTipSize = TextRenderer.MeasureText(ToolTip1.GetToolTip(e.AssociatedControl), f)
        End Using

    End Sub

    Private Sub ToolTip2_Popup(sender As Object, e As PopupEventArgs) Handles ToolTip2.Popup

        ' ToolTip2 popups always get a fixed 500 by 50 size, whatever their text.
        e.ToolTipSize = New Size(500, 50)

    End Sub

End Class
End Namespace
