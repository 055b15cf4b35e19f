' Lets the user enter one day's weather: six weather-icon slots, six temperatures, six wind
' entries, a daily minimum and maximum, and a comment. The data is kept as fixed-length records in
' a random-access file, where the record number is the count of days from a fixed base day plus
' one. Load builds the icon and wind lookup tables, fills the control arrays and the 7x7 month
' calendar, and shapes the window; Shown then fills the combo lists and reads the current day.
' Every move to another day or month, and every tool item, first writes the current record through
' cWSaveFunction and goes ahead only if that succeeds. tsSave.Enabled doubles as the
' unsaved-changes flag, and EventSw stops programmatic refills from setting it.
Imports LorraRia.BaseColorComp
Imports LorraRia.ARGBColor
Imports System.ComponentModel
Imports LorraRia.Gradation
Imports System.Drawing.Drawing2D
Imports LorraRia.DarkMode
Imports System.IO
Namespace TelveVex.NX

Public Class frmWeatherInput
    ''' <summary>
    ''' True except while fields are refilled in code; the change handlers mark the form dirty only
    ''' while it is set.
    ''' </summary>
    Dim EventSw As Boolean = False
    ''' <summary>
    ''' Temperature picker opened by frmWeatherInput_MouseClick; it is open while InputWinOpen is
    ''' true.
    ''' </summary>
    Dim FmKionSelect As FrmKionSelect
    ''' <summary>
    ''' The day being edited; it drives the frame heading, the pink calendar highlight and the
    ''' record number used for reading and writing.
    ''' </summary>
    Dim CurDate As DateTime

    ''' <summary>
    ''' Control arrays, indices 0 to 5, filled by controlArrayDefineSub so that slot i of the icons,
    ''' temperatures and winds can be handled in loops.
    ''' </summary>
    Dim ComboBox1(5) As ComboBox
    Dim TextBox2(5) As TextBox
    Dim ComboBox7(5) As ComboBox

    Dim Calendar2(48) As Label

    ''' <summary>
    ''' Window-shape metrics used by RegionCreateSub: sizex is the pointer's width, sizey the height
    ''' of its base and sizez the distance from the top to its tip.
    ''' </summary>
    Dim sizez As Integer
    Dim sizex As Integer
    Dim sizey As Integer

    ''' <summary>
    ''' Anchor point and height passed by the caller; Load places the popup relative to them.
    ''' </summary>
    Dim pTStrip3Loc As Point
    Dim pHeight As Integer

    ''' <summary>
    ''' Flag values for the window animation; Load combines AW_ACTIVATE with AW_HOR_POSITIVE.
    ''' </summary>
    Const AW_HOR_POSITIVE = &H1
    Const AW_HOR_NEGATIVE = &H2
    Const AW_VER_POSITIVE = &H4
    Const AW_VER_NEGATIVE = &H8
    Const AW_CENTER = &H10
    Const AW_HIDE = &H10000
    Const AW_ACTIVATE = &H20000
    Const AW_SLIDE = &H40000
    Const AW_BLEND = &H80000

    ''' <summary>
    ''' Sets the day the form opens on; it has to be set before Load runs, because Load and Shown
    ''' both use it.
    ''' </summary>
    Public WriteOnly Property cmdTodayPro As DateTime
        Set(value As DateTime)
            CurDate = value
        End Set
    End Property


    Public Sub New(TStrip3Loc As Point, height As Integer)
        InitializeComponent()
        pTStrip3Loc = TStrip3Loc
        pHeight = height
    End Sub

    Private Sub frmWeatherInput_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        fmWeatherInput = Me

        ' With these values the pointer tip sits at (0, 100) and its base runs from y 86 to y 114
        ' on x 32; the form's Location puts that tip at the anchor's Y plus the given height, 30
        ' pixels right of the anchor's X.
        sizex = 32
        sizey = 28
        sizez = 100

        'フォーム位置の調整
        Me.Location = New Point(pTStrip3Loc.X + 30, pTStrip3Loc.Y + pHeight - sizez)

        GetRegistrySub()

        'マイピクチャ用ベース色の設定
        With New LorraRia.BaseColorComp(MainBgColor, "render")
            BaseColor = .BaseColorPro
            BaseMiddleColor = .BaseMiddleColorPro
            BaseMiddleColor2 = .BaseMiddleColor2Pro
            BaseLightColor = .BaseLightColorPro
        End With

        'ダークモードの設定
        DarkMode = GetSetting("TALNOREL_Diary.NP", "StartUp", "DarkMode", "False")
        With New LorraRia.DarkMode
            'コントロールのダークモード対応処理
            .ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)

            'System.Windows.Forms.DataGridView
            .DarkMode_DataGridView_Sub(DarkMode, Calendar1, BaseMiddleColor, BaseMiddleColor2)
        End With

        'テキストボックスに色を塗る
        If DarkMode Then
            ' In dark mode every entry box takes the comment box's middle base colour, and the
            ' plain arrow buttons become light blue.
            TextBox1.BackColor = BaseMiddleColor
            TextBox2_0.BackColor = TextBox1.BackColor
            TextBox2_1.BackColor = TextBox1.BackColor
            TextBox2_2.BackColor = TextBox1.BackColor
            TextBox2_3.BackColor = TextBox1.BackColor
            TextBox2_4.BackColor = TextBox1.BackColor
            TextBox2_5.BackColor = TextBox1.BackColor
            TextBox3.BackColor = TextBox1.BackColor
            TextBox4.BackColor = TextBox1.BackColor
            ArrowBtnL1.BackColor = Color.LightBlue
            ArrowBtnR1.BackColor = Color.LightBlue
        End If

        FolderAndFilePathSetSub()
        ' Heading is the date followed by the abbreviated weekday name in parentheses;
        ' cWeatherReadAndDispSub rewrites it on every day change.
        GroupBox1.Text = CurDate.ToString("yyyy/MM/dd") & " (" & CurDate.ToString("ddd") & ")"
        TextBox1.Text = ""
        TsLabel1.Text = ""
        ' Starts with no pending changes, so closing straight away gives no prompt.
        tsSave.Enabled = False

        '単票項目をコントロール配列に定義
        controlArrayDefineSub()

        'フォームクリック時の後始末
        AddHandler Me.Click, AddressOf frmWeatherInput_MouseClick
        '枠クリック時の後始末
        AddHandler GroupBox1.Click, AddressOf frmWeatherInput_MouseClick
        ' Clicks on the form, on the frame or on any control in the frame go to
        ' frmWeatherInput_MouseClick, which opens the temperature picker for temperature boxes and
        ' closes it for anything else.
        For Each ctrl As Control In GroupBox1.Controls
            AddHandler ctrl.Click, AddressOf frmWeatherInput_MouseClick
        Next

        ' Order matters: the tables must exist before Shown builds the combos, and CalendarInitSub
        ' must create the 7x7 grid before CalendarDrawSub writes into its cells.
        DataImportsub()
        CalendarInitSub()
        ' Each hover button is stacked on its plain button and starts hidden; the MouseEnter and
        ' MouseLeave handlers swap which one is visible.
        ArrowBtnL2.Location = ArrowBtnL1.Location
        ArrowBtnR2.Location = ArrowBtnR1.Location
        ArrowBtnL2.Visible = False
        ArrowBtnR2.Visible = False
        CalendarDrawSub()
        ' The calendar stays hidden until Shown has read the day.
        CalendarBase1.Visible = False
        ' The region is built once from the current Width and Height, so a later change of size
        ' would not reshape it.
        RegionCreateSub()
        ' &H20001 is AW_ACTIVATE Or AW_HOR_POSITIVE: the window slides in from left to right over
        ' 700 milliseconds.
        AnimateWindow(Me.Handle, 700, &H20001)

    End Sub

    Private Sub frmWeatherInput_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        'グラデーション
        With New LorraRia.Gradation
            .ControlGradation(Me, e.Graphics, BaseMiddleColor, BaseLightColor, SystemColors.Control, 1)
        End With
    End Sub

    Sub ToolStrip1_Paint(sender As Object, e As PaintEventArgs) Handles ToolStrip1.Paint
        'グラデーション
        With New LorraRia.Gradation
            .ControlGradation(ToolStrip1, e.Graphics, BaseMiddleColor, BaseLightColor, SystemColors.Control, 3)
        End With
    End Sub

    Private Sub frmWeatherInput_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' The combos are filled before the day is read, because reading sets SelectedIndex, which
        ' needs the items to be there.
        ComboBoxBuildSub()
        cWeatherReadAndDispSub()
        CalendarBase1.Visible = True
        Me.Cursor = Cursors.Default

        TextBox1.Select()
    End Sub

    Private Sub frmWeatherInput_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
        'Helpウィンドウを閉じる
        For Each frm As Form In Application.OpenForms
            ' The help window is closed first, so it closes even if the user then cancels.
            If frm.Name = "frmHelp" Then
                frm.Close() : Exit For
            End If
        Next
        ' Asks only when changes are pending; answering No cancels the close.
        If tsSave.Enabled Then
            If MsgBox("入力データがあります。保存せずに閉じてもいいですか？", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "徒然Diary.NX") = MsgBoxResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Traces clockwise a rectangle with rounded corners whose left edge is at x = sizex, with a
    ''' triangular pointer on that edge, and clips the window to it.
    ''' </summary>
    Private Sub RegionCreateSub()
        ' Diameter of each corner arc.
        Dim arc As Integer = 20

        'パスを作成する
        Dim gp As New System.Drawing.Drawing2D.GraphicsPath()
        gp.StartFigure()
        gp.AddArc(New Rectangle(sizex, 0, arc, arc), 180, 90)
        gp.AddLine(Me.Width - arc, 0, sizex + arc, 0)
        gp.AddArc((New Rectangle(Me.Width - arc, 0, arc, arc)), 270, 90)
        gp.AddLine(Me.Width, Me.Height - arc, Me.Width, arc)
        gp.AddArc(New Rectangle(Me.Width - arc, Me.Height - arc, arc, arc), 0, 90)
        gp.AddLine(sizex + arc, Me.Height, Me.Width, Me.Height)
        gp.AddArc(New Rectangle(sizex, Me.Height - arc, arc, arc), 90, 90)
        ' The left edge runs up from the bottom corner to the pointer base, out to the tip and
        ' back; with the defaults that is (32,114) to (0,100) to (32,86), then on up to the top
        ' arc.
        gp.AddLine(sizex, Me.Height - arc, sizex, sizez + sizey \ 2)
        gp.AddLine(sizex, sizez + sizey \ 2, 0, sizez)
        gp.AddLine(0, sizez, sizex, sizez - sizey \ 2)
        gp.AddLine(sizex, sizez - sizey \ 2, sizex, arc)
        gp.CloseFigure()

        'フォームのRegionを変更する
        Me.Region = New Region(gp)

        'リソースを解放する
        gp.Dispose()
    End Sub

    Private Sub ToolStrip1_MouseEnter(sender As Object, e As EventArgs) Handles ToolStrip1.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub ToolStrip1_MouseLeave(sender As Object, e As EventArgs) Handles ToolStrip1.MouseLeave
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub ToolStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked

        ' Each item that leaves the current day saves it first; if the save fails, its message has
        ' already been shown and the form stays put.
        Select Case e.ClickedItem.Name
            Case "tsExit"
                ' Closing goes through the Closing handler, which prompts if changes are pending.
                Close()
                Exit Sub

            Case "tsSave"
                ' After a successful save tsSave is disabled, so the Closing handler does not
                ' prompt.
                If cWSaveFunction() = False Then Exit Sub
                Me.Close()

            Case "tsBack"
                If cWSaveFunction() = False Then Exit Sub
                ' cWeatherReadAndDispSub refreshes the heading, the calendar and all fields for
                ' the new day.
                CurDate = CurDate.AddDays(-1)
                cWeatherReadAndDispSub()

            Case "tsNext"
                If cWSaveFunction() = False Then Exit Sub
                CurDate = CurDate.AddDays(1)
                cWeatherReadAndDispSub()

            Case "tsClear"
                goClearSub()

            Case "tsTool"
                If cWSaveFunction() = False Then Exit Sub
                With New frmWeatherTool
                    .ShowDialog()
                    .Dispose()
                End With

            Case "tsList"
                If cWSaveFunction() = False Then Exit Sub
                ' The list and graph forms receive the current day and are disposed as soon as
                ' their constructor returns; nothing else is called on them here.
                With New CyvoNo.NX.frmList(CurDate)
                    .Dispose()
                End With

            Case "tsGraph"
                If cWSaveFunction() = False Then Exit Sub
                With New CyvoNo.NX.frmGraph(CurDate)
                    .Dispose()
                End With

            Case "tsHelp"
                Dim frmHelp = New TRZR_Help.NX.frmHelp
                ' The help form is modeless and owned by this form; the Closing handler closes it.
                frmHelp.cmdLinkAddress = "Input.htm#0062"
                frmHelp.Show(Me)

        End Select

    End Sub

    ''' <summary>
    ''' Escape closes with the usual prompt. Shift+Enter saves and closes only when changes are
    ''' pending. Up moves to the next day and Down to the previous one, each after a successful
    ''' save.
    ''' </summary>
    Private Sub frmWeatherInput_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                Me.Close()
            Case Keys.Enter
                If (e.Modifiers And Keys.Shift) = Keys.Shift Then
                    If tsSave.Enabled AndAlso cWSaveFunction() Then Me.Close()
                    e.SuppressKeyPress = True
                End If
            Case Keys.Up
                If cWSaveFunction() Then
                    CurDate = CurDate.AddDays(1)
                    cWeatherReadAndDispSub()
                End If
                ' The key is suppressed whether or not the save succeeded, so the focused combo or
                ' text box does not act on it as well.
                e.SuppressKeyPress = True
            Case Keys.Down
                If cWSaveFunction() Then
                    CurDate = CurDate.AddDays(-1)
                    cWeatherReadAndDispSub()
                End If
                e.SuppressKeyPress = True
        End Select

    End Sub

    ''' <summary>
    ''' Blanks every input after confirmation and marks the day dirty; the record on disk changes
    ''' only when it is saved.
    ''' </summary>
    Private Sub goClearSub()
        '入力域をクリアする
        Dim i As Integer

        If MsgBox("本日の気象状況をクリアします。いいですか。", MsgBoxStyle.Question Or MsgBoxStyle.OkCancel, "徒然Diary.NX") <> MsgBoxResult.Ok Then
            Exit Sub
        End If
        For i = 0 To 5
            ComboBox1(i).SelectedItem = Nothing
            ComboBox1(i).Text = ""
            TextBox2(i).Text = ""
            ComboBox7(i).Text = ""
        Next i
        TextBox3.Text = ""
        TextBox4.Text = ""
        TextBox1.Text = ""
        tsSave.Enabled = True
    End Sub

    ''' <summary>
    ''' Closing the drop-down counts as a change even if the same item was picked again.
    ''' </summary>
    Private Sub ComboBox1_DropDownClosed(sender As Object, e As EventArgs) Handles ComboBox1_0.DropDownClosed, ComboBox1_1.DropDownClosed, ComboBox1_2.DropDownClosed, ComboBox1_3.DropDownClosed, ComboBox1_4.DropDownClosed, ComboBox1_5.DropDownClosed
        'ドロップダウンが閉じられた時の処理
        '変更があったとみなす
        If EventSw Then tsSave.Enabled = True
    End Sub
    Private Sub ComboBox7_DropDownClosed(sender As Object, e As EventArgs) Handles ComboBox7_0.DropDownClosed, ComboBox7_1.DropDownClosed, ComboBox7_2.DropDownClosed, ComboBox7_3.DropDownClosed, ComboBox7_4.DropDownClosed, ComboBox7_5.DropDownClosed
        'ドロップダウンが閉じられた時の処理
        '変更があったとみなす
        If EventSw Then tsSave.Enabled = True
    End Sub

    Private Sub TextBox2_3_4_TextChanged(sender As Object, e As EventArgs) Handles TextBox2_0.TextChanged, TextBox2_1.TextChanged, TextBox2_2.TextChanged, TextBox2_3.TextChanged, TextBox2_4.TextChanged, TextBox2_5.TextChanged, TextBox3.TextChanged, TextBox4.TextChanged
        '変更があったとみなす
        If EventSw Then tsSave.Enabled = True
    End Sub

    ''' <summary>
    ''' Sets the dirty flag without checking EventSw; KeyPress fires only for keys that produce a
    ''' character.
    ''' </summary>
    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        tsSave.Enabled = True
    End Sub

    ''' <summary>
    ''' Rebuilds the four parallel icon tables and the two wind tables. Index 0 of each holds a
    ''' blank entry, so combo index 0 means none and real entries start at 1.
    ''' </summary>
    Private Sub DataImportsub()
        '天気ファイルの読み込み
        ReDim Md気象状況.tenkiImgTbl(0)
        ReDim Md気象状況.tenkiSeqTbl(0)
        ReDim Md気象状況.tenkiKeyTbl(0)
        ReDim Md気象状況.tenkiTxtTbl(0)
        Md気象状況.tenkiImgTbl(0) = ""
        Md気象状況.tenkiSeqTbl(0) = 0
        Md気象状況.tenkiKeyTbl(0) = ""
        Md気象状況.tenkiTxtTbl(0) = ""
        Md気象状況.tenkiCtr = 0
        ' A missing folder leaves only the blank entry, so the icon combos offer nothing to
        ' choose.
        If IO.Directory.Exists(cWeatherImageFolder) Then
            ' Arrays are sized to the file count plus one so that entries 1 to count fit after the
            ' blank entry.
            Dim fileCnt As Integer = IO.Directory.GetFiles(cWeatherImageFolder).Length
            ReDim Preserve Md気象状況.tenkiImgTbl(fileCnt)
            ReDim Preserve Md気象状況.tenkiSeqTbl(fileCnt)
            ReDim Preserve Md気象状況.tenkiKeyTbl(fileCnt)
            ReDim Preserve Md気象状況.tenkiTxtTbl(fileCnt)
            ' Full paths are sorted ordinally, which fixes each image's combo index; the file
            ' stores the key character, and reading turns it back into an index by its character
            ' code.
            For Each fileName As String In IO.Directory.GetFiles(cWeatherImageFolder).OrderBy(Function(f) f, StringComparer.Ordinal)
                Md気象状況.tenkiCtr += 1
                Md気象状況.tenkiImgTbl(Md気象状況.tenkiCtr) = fileName
                ' Name parsing: the first two characters give the sequence, the character at index
                ' 3 gives the key, and the text runs from index 5; a name without extension
                ' shorter than five characters makes Substring throw.
                Md気象状況.tenkiSeqTbl(Md気象状況.tenkiCtr) = Strings.Left(IO.Path.GetFileNameWithoutExtension(fileName), 2)
                Md気象状況.tenkiKeyTbl(Md気象状況.tenkiCtr) = IO.Path.GetFileNameWithoutExtension(fileName).Substring(3, 1)
                Md気象状況.tenkiTxtTbl(Md気象状況.tenkiCtr) = IO.Path.GetFileNameWithoutExtension(fileName).Substring(5)
            Next
        End If

        '風ファイルの読み込み
        ReDim Md気象状況.windIdTbl(0)
        ReDim Md気象状況.windTextTbl(0)
        Md気象状況.windIdTbl(0) = 0
        Md気象状況.windTextTbl(0) = ""
        Md気象状況.windCtr = 0
        ' Each line is read as id,text from a Shift_JIS file; a non-numeric id makes CShort throw,
        ' and a line with no comma makes line(1) throw.
        If File.Exists(windTextFile) Then
            Dim sr As New System.IO.StreamReader(windTextFile, System.Text.Encoding.GetEncoding("Shift_JIS"))
            While sr.Peek() <> -1
                Dim line As String() = sr.ReadLine.Split(",")
                Md気象状況.windCtr += 1
                ' The tables grow by one entry per line, keeping index 0 as the blank entry with
                ' id 0.
                ReDim Preserve Md気象状況.windIdTbl(Md気象状況.windCtr)
                ReDim Preserve Md気象状況.windTextTbl(Md気象状況.windCtr)
                Md気象状況.windIdTbl(Md気象状況.windCtr) = CShort(line(0))
                Md気象状況.windTextTbl(Md気象状況.windCtr) = line(1)
            End While
            sr.Close()
        End If
    End Sub

    ''' <summary>
    ''' The attributes are reset to Archive so that a read-only file can still be opened. Random
    ''' mode with the shared record buffer's length puts record n at byte offset (n-1) times that
    ''' length, and it creates the file if it is missing, so the first save works.
    ''' </summary>
    Private Sub cWeatherFileOpenSub()
        If System.IO.File.Exists(cWeatherFile) Then
            System.IO.File.SetAttributes(cWeatherFile, System.IO.FileAttributes.Normal)
            System.IO.File.SetAttributes(cWeatherFile, System.IO.FileAttributes.Archive)
        End If
        ' The free file number goes into the shared field that cWeatherFileCloseSub closes; every
        ' open is paired with a close in the same method.
        cWeatherFileNo = FreeFile()
        FileOpen(cWeatherFileNo, cWeatherFile, OpenMode.Random, , , Len(cWeatherFileRec))
    End Sub

    Private Sub cWeatherFileCloseSub()
        FileClose(cWeatherFileNo)
    End Sub

    ''' <summary>
    ''' EventSw is off while the lists are refilled. Every slot gets the same tables, so index i
    ''' means the same entry in all six icon combos and in all six wind combos.
    ''' </summary>
    Private Sub ComboBoxBuildSub()
        Dim i As Integer

        EventSw = False

        For i = 0 To 5
            ComboBox1(i).Items.Clear()
            ComboBox1(i).Items.AddRange(Md気象状況.tenkiImgTbl)

            ComboBox7(i).Items.Clear()
            ComboBox7(i).Items.AddRange(Md気象状況.windTextTbl)
        Next i

        TextBox1.Text = ""

        EventSw = True
    End Sub

    ''' <summary>
    ''' Owner-draw for the icon combos: each item is an image path. The image is drawn at the top
    ''' left with the text from tenkiTxtTbl below it and to the right. Index 0 has an empty path, so
    ''' its row stays blank.
    ''' </summary>
    Private Sub ComboBox1_DrawItem(sender As Object, e As DrawItemEventArgs) Handles ComboBox1_0.DrawItem, ComboBox1_1.DrawItem, ComboBox1_2.DrawItem, ComboBox1_3.DrawItem, ComboBox1_4.DrawItem, ComboBox1_5.DrawItem
        e.DrawBackground()
        '描画する文字列
        If e.Index > -1 Then
            Dim keyPath As String = DirectCast(sender, ComboBox).Items(e.Index).ToString
            If File.Exists(keyPath) Then
                Try
                    ' The file is read fully into memory first, so no file handle stays open while
                    ' the image is in use; an image that cannot be loaded is skipped, and its text
                    ' is still drawn.
                    e.Graphics.DrawImage(Image.FromStream(New MemoryStream(File.ReadAllBytes(keyPath))), e.Bounds.X, e.Bounds.Y + 2)
                Catch ex As Exception

                End Try
                ' tenkiTxtTbl shares its index with Items, since both come from the same table
                ' build.
                Dim str1 As String = Md気象状況.tenkiTxtTbl(e.Index)
                ''文字のフォントを設定
                Dim fnt As Font = New System.Drawing.Font(
                                "MS UI Gothic", 10, FontStyle.Regular)
                ''文字の描画に使うブラシを設定
                Dim br1 As SolidBrush = New SolidBrush(e.ForeColor)
                ''文字の座標を決定
                Dim x As Single = CType(e.Bounds.X + 25, Single)
                Dim y As Single = CType(e.Bounds.Y + 20, Single)
                e.Graphics.DrawString(str1, fnt, br1, x, y)
            End If
        End If
        ''フォーカスを示す四角形を描画する
        e.DrawFocusRectangle()
    End Sub

    ''' <summary>
    ''' Owner-draw for the wind combos: draws each item's text at the item's top left.
    ''' </summary>
    Private Sub ComboBox7_DrawItem(sender As Object, e As DrawItemEventArgs) Handles ComboBox7_0.DrawItem, ComboBox7_1.DrawItem, ComboBox7_2.DrawItem, ComboBox7_3.DrawItem, ComboBox7_4.DrawItem, ComboBox7_5.DrawItem
        ''背景を描画する
        e.DrawBackground()
        ''項目がある時だけ描画する
        If -1 < e.Index Then
            ''文字のフォントを設定
            Dim f As New Font("Meiryo UI", 9, FontStyle.Regular)
            ''描画する文字列
            Dim str1 As String = DirectCast(sender, ComboBox).Items(e.Index)
            ''文字の描画に使うブラシを設定
            Dim br As New SolidBrush(e.ForeColor)
            ''描画する e.Bounds は描画位置を保持、Xは横、Yは縦
            e.Graphics.DrawString(str1, f, br, e.Bounds.X, e.Bounds.Y)
        End If
        e.DrawFocusRectangle() ''フォーカスを示す四角形を描画する
    End Sub

    ''' <summary>
    ''' Clears the inputs and redraws the calendar for CurDate, then loads the day's record if the
    ''' file holds one. EventSw is off throughout, so neither the clearing nor the loading marks the
    ''' form dirty.
    ''' </summary>
    Private Sub cWeatherReadAndDispSub()
        Dim TempWeather(5) As Byte

        EventSw = False

        GroupBox1.Text = CurDate.ToString("yyyy/MM/dd") & " (" & CurDate.ToString("ddd") & ")"
        CalendarDrawSub()

        For i = 0 To 5
            ComboBox1(i).SelectedItem = Nothing
            ComboBox1(i).Text = ""
            TextBox2(i).Text = ""
            ComboBox7(i).Text = ""
        Next
        TextBox3.Text = ""
        TextBox4.Text = ""
        TextBox1.Text = ""

        If File.Exists(cWeatherFile) Then
            cWeatherFileOpenSub()
            ' The base day is record 1, the day after it record 2, and so on; days before the base
            ' day give 0 or less and are not read.
            cWeatherFileRecNo = DateDiff(DateInterval.Day, #1/1/2000#, CurDate) + 1
            ' The record count is the file length divided by the record length; a day past the
            ' last record leaves every field blank.
            If LOF(cWeatherFileNo) \ Len(cWeatherFileRec) >= cWeatherFileRecNo AndAlso cWeatherFileRecNo > 0 Then
                'キーによるランダムファイルの読込み
                FileGet(cWeatherFileNo, cWeatherFileRec, cWeatherFileRecNo)

                TempWeather(0) = cWeatherFileRec.Tenki1
                TempWeather(1) = cWeatherFileRec.Tenki2
                TempWeather(2) = cWeatherFileRec.Tenki3
                TempWeather(3) = cWeatherFileRec.Tenki4
                TempWeather(4) = cWeatherFileRec.Tenki5
                TempWeather(5) = cWeatherFileRec.Tenki6
                For TNo = 0 To 5
                    ' The stored value is the key character's code, and subtracting 64 gives the
                    ' combo index: 65 gives 1, the first real entry. A stored 0 means none.
                    If TempWeather(TNo) > 0 Then
                        ComboBox1(TNo).SelectedIndex = TempWeather(TNo) - 64
                    End If
                Next TNo

                KionHensyuSub(cWeatherFileRec.Kion1, cWeatherFileRec.Kion1s, TextBox2(0))
                KionHensyuSub(cWeatherFileRec.Kion2, cWeatherFileRec.Kion2s, TextBox2(1))
                KionHensyuSub(cWeatherFileRec.Kion3, cWeatherFileRec.Kion3s, TextBox2(2))
                KionHensyuSub(cWeatherFileRec.Kion4, cWeatherFileRec.Kion4s, TextBox2(3))
                KionHensyuSub(cWeatherFileRec.Kion5, cWeatherFileRec.Kion5s, TextBox2(4))
                KionHensyuSub(cWeatherFileRec.Kion6, cWeatherFileRec.Kion6s, TextBox2(5))

                TempWeather(0) = cWeatherFileRec.Kaze1
                TempWeather(1) = cWeatherFileRec.Kaze2
                TempWeather(2) = cWeatherFileRec.Kaze3
                TempWeather(3) = cWeatherFileRec.Kaze4
                TempWeather(4) = cWeatherFileRec.Kaze5
                TempWeather(5) = cWeatherFileRec.Kaze6
                For TNo = 0 To 5
                    ComboBox7(TNo).Text = ""
                    Dim wI1 As Integer = 0
                    Dim wI2 As Integer
                    ' Linear search of windIdTbl from index 0 for the stored id; a stored 0
                    ' matches the blank entry, and an id not in the table leaves the combo blank.
                    For wI2 = wI1 To windCtr
                        If TempWeather(TNo) = windIdTbl(wI2) Then
                            ComboBox7(TNo).SelectedIndex = wI2
                            Exit For
                        End If
                    Next wI2
                Next TNo

                KionHensyuSub(cWeatherFileRec.KionMin, cWeatherFileRec.KionMins, TextBox3)
                KionHensyuSub(cWeatherFileRec.KionMax, cWeatherFileRec.KionMaxs, TextBox4)

                ' Trimmed because the comment is stored padded to 60 characters.
                TextBox1.Text = Trim(cWeatherFileRec.Comment)
            End If
            cWeatherFileCloseSub()
        End If

        EventSw = True
    End Sub

    ''' <summary>
    ''' Decodes a stored temperature: the whole part is stored plus 100 and the tenths plus 10, and
    ''' both zero means empty. Example: 112 and 13 give 12 + 0.3, shown as 12.3; 95 and 5 give -5 -
    ''' 0.5, shown as -5.5; 100 and 10 give 0, shown as 0 by the zero section of the format.
    ''' </summary>
    Private Sub KionHensyuSub(Seisu As Integer, Syosu As Integer, ByRef textbox As TextBox)
        '気温の数値を成形して画面に表示する
        If Seisu = 0 And Syosu = 0 Then
            textbox.Text = ""
        Else
            If Seisu > 0 Then Seisu = Seisu - 100
            If Syosu > 0 Then Syosu = Syosu - 10
            textbox.Text = (Seisu + Syosu * 0.1).ToString("#0.0;-0.0;0")
        End If
    End Sub

    ''' <summary>
    ''' Always writes the current day, changed or not. Any exception shows the details and returns
    ''' False so that the caller stays on the current day; success clears the dirty flag.
    ''' </summary>
    Private Function cWSaveFunction() As Boolean

        Try
            cWeatherWriteSub()

        Catch ex As Exception
            MsgBox("気象状況の保存が失敗しました。" & vbCrLf & vbCrLf & ex.ToString, MsgBoxStyle.Exclamation, "徒然Diary.NX")
            Return False
        End Try
        tsSave.Enabled = False
        Return True
    End Function

    ''' <summary>
    ''' Encodes all inputs into the shared record buffer and writes it at the day's record number,
    ''' first padding the file with blank dated records if it is shorter.
    ''' </summary>
    Private Sub cWeatherWriteSub()
        Dim TempWeather(5) As Byte
        Dim TempKaze(5) As Byte

        '気象状況のデータをキーとなる日付項目をセットするとともに日付の数値でレコードの番号を求めその位置に出力する
        cWeatherFileOpenSub()
        ' Uses the same numbering as reading, so a day always maps to the same record.
        cWeatherFileRecNo = DateDiff(DateInterval.Day, #1/1/2000#, CurDate) + 1

        ' For days before the base day nothing is written; the file is only opened and closed.
        If cWeatherFileRecNo > 0 Then
            Dim bukkenreccnt As Integer = LOF(cWeatherFileNo) \ Len(cWeatherFileRec)
            ' Example: with 10 records and target 13, the loop writes blank records 11 and 12,
            ' each carrying its own date, and stops when the count reaches 12; record 13 is then
            ' written below.
            If cWeatherFileRecNo > bukkenreccnt Then
                'まだファイル中に存在しないレコードの位置を指定している場合には
                '存在しない部分のレコードはブランクを出力して必要なレコード数ができるまで繰り返す
                While Not (cWeatherFileRecNo = bukkenreccnt + 1)
                    bukkenreccnt += 1
                    Dim baseDate As Date = Date.Parse("2000/01/01")
                    Dim tempDate As Date = baseDate.AddDays(bukkenreccnt - 1)
                    cWeatherFileRec.[Date] = tempDate.ToString("yyyy/MM/dd")
                    cWeatherFileRec.Tenki1 = 0
                    cWeatherFileRec.Tenki2 = 0
                    cWeatherFileRec.Tenki3 = 0
                    cWeatherFileRec.Tenki4 = 0
                    cWeatherFileRec.Tenki5 = 0
                    cWeatherFileRec.Tenki6 = 0
                    cWeatherFileRec.Kion1 = 0
                    cWeatherFileRec.Kion1s = 0
                    cWeatherFileRec.Kion2 = 0
                    cWeatherFileRec.Kion2s = 0
                    cWeatherFileRec.Kion3 = 0
                    cWeatherFileRec.Kion3s = 0
                    cWeatherFileRec.Kion4 = 0
                    cWeatherFileRec.Kion4s = 0
                    cWeatherFileRec.Kion5 = 0
                    cWeatherFileRec.Kion5s = 0
                    cWeatherFileRec.Kion6 = 0
                    cWeatherFileRec.Kion6s = 0
                    cWeatherFileRec.Kaze1 = 0
                    cWeatherFileRec.Kaze2 = 0
                    cWeatherFileRec.Kaze3 = 0
                    cWeatherFileRec.Kaze4 = 0
                    cWeatherFileRec.Kaze5 = 0
                    cWeatherFileRec.Kaze6 = 0
                    cWeatherFileRec.KionMax = 0
                    cWeatherFileRec.KionMaxs = 0
                    cWeatherFileRec.KionMin = 0
                    cWeatherFileRec.KionMins = 0
                    ' A blank record has a space-filled comment and all numeric fields at 0, so
                    ' CalendarBoldSub shows it in regular type.
                    cWeatherFileRec.Comment = Space(60)
                    cWeatherFileRec.LineEnding = vbCrLf
                    FilePut(cWeatherFileNo, cWeatherFileRec, bukkenreccnt)
                End While
            End If

            'ファイル中に既に存在するレコード番号を指定している場合には
            'レコードの内容を更新する
            cWeatherFileRec.[Date] = CurDate.ToString("yyyy/MM/dd")

            For TNo = 0 To 5
                ' SelectedIndex -1 (nothing) or 0 (blank) is stored as 0; otherwise the key
                ' character's code is stored, which reading turns back into the index by
                ' subtracting 64.
                If ComboBox1(TNo).SelectedIndex <= 0 Then
                    TempWeather(TNo) = 0
                Else
                    TempWeather(TNo) = Asc(Md気象状況.tenkiKeyTbl(ComboBox1(TNo).SelectedIndex))
                End If
            Next TNo
            cWeatherFileRec.Tenki1 = TempWeather(0)
            cWeatherFileRec.Tenki2 = TempWeather(1)
            cWeatherFileRec.Tenki3 = TempWeather(2)
            cWeatherFileRec.Tenki4 = TempWeather(3)
            cWeatherFileRec.Tenki5 = TempWeather(4)
            cWeatherFileRec.Tenki6 = TempWeather(5)

            KionEditSub(TextBox2(0), cWeatherFileRec.Kion1, cWeatherFileRec.Kion1s)
            KionEditSub(TextBox2(1), cWeatherFileRec.Kion2, cWeatherFileRec.Kion2s)
            KionEditSub(TextBox2(2), cWeatherFileRec.Kion3, cWeatherFileRec.Kion3s)
            KionEditSub(TextBox2(3), cWeatherFileRec.Kion4, cWeatherFileRec.Kion4s)
            KionEditSub(TextBox2(4), cWeatherFileRec.Kion5, cWeatherFileRec.Kion5s)
            KionEditSub(TextBox2(5), cWeatherFileRec.Kion6, cWeatherFileRec.Kion6s)

            For TNo = 0 To 5
                ' Winds are stored by id, not by list position; empty text stores 0.
                If ComboBox7(TNo).Text = "" Then
                    TempKaze(TNo) = 0
                Else
                    TempKaze(TNo) = windIdTbl(ComboBox7(TNo).SelectedIndex)
                End If
            Next TNo
            cWeatherFileRec.Kaze1 = TempKaze(0)
            cWeatherFileRec.Kaze2 = TempKaze(1)
            cWeatherFileRec.Kaze3 = TempKaze(2)
            cWeatherFileRec.Kaze4 = TempKaze(3)
            cWeatherFileRec.Kaze5 = TempKaze(4)
            cWeatherFileRec.Kaze6 = TempKaze(5)

            KionEditSub(TextBox3, cWeatherFileRec.KionMin, cWeatherFileRec.KionMins)
            KionEditSub(TextBox4, cWeatherFileRec.KionMax, cWeatherFileRec.KionMaxs)

            ' Commas are turned into full-width commas, and the change also shows in the comment
            ' box.
            TextBox1.Text = TextBox1.Text.Replace(",", "，")
            ' Padded with spaces: Mono's VB runtime writes an empty fixed string as NULs, which Trim keeps.
            cWeatherFileRec.Comment = TextBox1.Text.PadRight(60)
            cWeatherFileRec.LineEnding = vbCrLf
            FilePut(cWeatherFileNo, cWeatherFileRec, cWeatherFileRecNo)
        End If
        cWeatherFileCloseSub()

    End Sub
    ''' <summary>
    ''' Encodes a temperature: empty gives 0 and 0; otherwise the whole part is stored plus 100 and
    ''' the tenths, rounded by CInt, plus 10. Example: 12.3 gives 112 and 13, -5.5 gives 95 and 5, 0
    ''' gives 100 and 10, so zero differs from empty. Val turns non-numeric text into 0. A whole
    ''' part outside -100 to 155 does not fit a Byte, so the conversion throws and cWSaveFunction
    ''' reports the failure.
    ''' </summary>
    Private Sub KionEditSub(ByRef textbox As TextBox, ByRef Seisu As Byte, ByRef Syosu As Byte)
        '気温の数値を成形してデータに書く
        Dim x As Single
        Dim y As Integer

        If textbox.Text = "" Then
            Seisu = 0
            Syosu = 0
        Else
            x = Val(textbox.Text)
            y = CInt((x - Fix(x)) * 10)
            Seisu = Fix(x) + 100
            Syosu = y + 10
        End If
    End Sub

    ''' <summary>
    ''' Has to run before any loop over the control arrays; Load calls it before reading or building
    ''' the combos.
    ''' </summary>
    Private Sub controlArrayDefineSub()
        '単票項目をコントロール配列に定義
        ComboBox1(0) = ComboBox1_0
        ComboBox1(1) = ComboBox1_1
        ComboBox1(2) = ComboBox1_2
        ComboBox1(3) = ComboBox1_3
        ComboBox1(4) = ComboBox1_4
        ComboBox1(5) = ComboBox1_5
        TextBox2(0) = TextBox2_0
        TextBox2(1) = TextBox2_1
        TextBox2(2) = TextBox2_2
        TextBox2(3) = TextBox2_3
        TextBox2(4) = TextBox2_4
        TextBox2(5) = TextBox2_5
        ComboBox7(0) = ComboBox7_0
        ComboBox7(1) = ComboBox7_1
        ComboBox7(2) = ComboBox7_2
        ComboBox7(3) = ComboBox7_3
        ComboBox7(4) = ComboBox7_4
        ComboBox7(5) = ComboBox7_5
    End Sub

    ''' <summary>
    ''' L1 and L2 share a location: entering L1 shows the hover button L2, and leaving L2 shows L1
    ''' again. Clicks are handled only on L2, which is the one visible under the pointer.
    ''' </summary>
    Private Sub ArrowBtnL_MouseEnterLeave(sender As Object, e As EventArgs) _
        Handles ArrowBtnL1.MouseEnter, ArrowBtnL2.MouseLeave
        ArrowBtnL1.Visible = Not ArrowBtnL1.Visible
        ArrowBtnL2.Visible = Not ArrowBtnL2.Visible
    End Sub

    Private Sub ArrowBtnL2_Click(sender As Object, e As EventArgs) Handles ArrowBtnL2.Click
        ' Steps the month in the year and month spinners, then saves and moves there.
        CalendarMonthCompSub("back")
        CalendarMonthNextBackSub()
    End Sub

    Private Sub ArrowBtnR_MouseEnterLeave(sender As Object, e As EventArgs) _
        Handles ArrowBtnR1.MouseEnter, ArrowBtnR2.MouseLeave
        ArrowBtnR1.Visible = Not ArrowBtnR1.Visible
        ArrowBtnR2.Visible = Not ArrowBtnR2.Visible
    End Sub

    Private Sub ArrowBtnR2_Click(sender As Object, e As EventArgs) Handles ArrowBtnR2.Click
        CalendarMonthCompSub("next")
        CalendarMonthNextBackSub()
    End Sub

    ''' <summary>
    ''' Only Click is handled, so CalendarDrawSub setting Value in code does not trigger a jump.
    ''' </summary>
    Private Sub NumericUpDown2_Click(sender As Object, e As EventArgs) Handles NumericUpDown2.Click
        CalendarMonthNextBackSub()
    End Sub

    Private Sub NumericUpDown3_Click(sender As Object, e As EventArgs) Handles NumericUpDown3.Click
        CalendarMonthNextBackSub()
    End Sub

    ''' <summary>
    ''' Row 0 holds the weekday headings. Rows 1 to 6 carry a Date in Tag, including the grey days
    ''' of the adjacent months, so clicking one of those moves into that month.
    ''' </summary>
    Private Sub Calendar1_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles Calendar1.CellMouseClick

        '左クリックの場合、セルがクリックされたとみなす
        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            '曜日の行をクリックしても何も発生しない
            If e.RowIndex > 0 Then
                '保存してから選択した日に移動する
                If cWSaveFunction() Then
                    CurDate = CType(Calendar1.CurrentCell.Tag, DateTime)
                    cWeatherReadAndDispSub()
                End If
            End If
            ' Selection is cleared so that only the pink background marks the current day.
            Calendar1.ClearSelection()
        End If
    End Sub

    ''' <summary>
    ''' Sets up a 7x7 grid with weekday headings in row 0, starting with Sunday; Sunday is red and
    ''' Saturday is blue, or aqua in dark mode.
    ''' </summary>
    Private Sub CalendarInitSub()
        Calendar1.DefaultCellStyle.Font = New Font("Arial", 9)
        Calendar1.DefaultCellStyle.Padding = New Padding(0)
        Calendar1.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter


        '行数と列数
        Calendar1.ColumnCount = 7
        Calendar1.RowCount = 7

        '各列幅を変更
        For i As Integer = 0 To 6
            Calendar1.Columns(i).Width = 24
            Calendar1.Rows(i).Height = 16
        Next

        '列のソート機能を無効にする
        For n As Integer = 0 To 6
            Calendar1.Columns(n).SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        Calendar1.Rows(0).Cells(0).Value = "日"
        Calendar1.Rows(0).Cells(1).Value = "月"
        Calendar1.Rows(0).Cells(2).Value = "火"
        Calendar1.Rows(0).Cells(3).Value = "水"
        Calendar1.Rows(0).Cells(4).Value = "木"
        Calendar1.Rows(0).Cells(5).Value = "金"
        Calendar1.Rows(0).Cells(6).Value = "土"
        For col As Integer = 0 To 6
            Calendar1.Rows(0).Cells(col).Style.Font = New Font("メイリオ", 8, FontStyle.Regular)
        Next
        Calendar1.Rows(0).DefaultCellStyle.BackColor = BaseMiddleColor
        Calendar1.Rows(0).Cells(0).Style.ForeColor = Color.Red
        Calendar1.Rows(0).Cells(6).Style.ForeColor = CType(IIf(DarkMode, Color.Aqua, Color.Blue), Color)

    End Sub

    ''' <summary>
    ''' Saves, then moves to the same day of the month in the spinners' month, clamped to that
    ''' month's length: day 31 moved into a 30-day month becomes 30. The last day is found by adding
    ''' one month to the first and subtracting one day.
    ''' </summary>
    Private Sub CalendarMonthNextBackSub()
        Dim strdate As Date
        Dim tdate As Date
        Dim LastDay As Integer

        '書き込む処理をした後
        If cWSaveFunction() Then

            strdate = CStr(CInt(NumericUpDown2.Value)) & "/" & CStr(CInt(NumericUpDown3.Value)) & "/01"
            tdate = DateAdd(DateInterval.Day, -1, DateAdd(DateInterval.Month, 1, strdate))
            LastDay = tdate.Day
            '選択された月へ
            CurDate = CType(NumericUpDown2.Value & "/" & NumericUpDown3.Value & "/" &
                      IIf(CurDate.Day <= LastDay, CurDate.Day, LastDay), Date)

            cWeatherReadAndDispSub()

        End If
    End Sub

    ''' <summary>
    ''' Wraps across years: going back from month 1 gives month 12 of the previous year, and going
    ''' forward from 12 gives month 1 of the next.
    ''' </summary>
    Private Sub CalendarMonthCompSub(para As String)
        Select Case para
            Case "back"
                '前の月へボタンの動作
                If NumericUpDown3.Value = 1 Then
                    NumericUpDown2.Value -= 1
                    NumericUpDown3.Value = 12
                Else
                    NumericUpDown3.Value -= 1
                End If
            Case Else
                '次の月へ
                If NumericUpDown3.Value = 12 Then
                    NumericUpDown2.Value += 1
                    NumericUpDown3.Value = 1
                Else
                    NumericUpDown3.Value += 1
                End If
        End Select
    End Sub


    ''' <summary>
    ''' Fills the grid cells 7 to 48 in row-major order: the grey tail of the previous month, then
    ''' this month, then the grey start of the next. dow is 1 for Sunday. Example: if the first
    ''' falls on a Wednesday (dow 4) after a 30-day month, cells 7 to 9 get 28, 29 and 30, and day 1
    ''' lands in cell 10 (row 1, column 3).
    ''' </summary>
    Private Sub CalendarDrawSub()
        ' This local string shadows the field, so the field is reached as Me.CurDate.
        Dim CurDate As String
        Dim LastDay As Integer
        Dim date2 As Integer
        Dim dow As Integer

        NumericUpDown2.Value = Year(Me.CurDate)
        NumericUpDown3.Value = Month(Me.CurDate)

        CurDate = NumericUpDown2.Value & "/" & Format(NumericUpDown3.Value, "00")
        dow = Weekday(CDate(CurDate & "/01"), FirstDayOfWeek.Sunday)

        If dow > 1 Then
            '１日の曜日が日曜でないとき
            '１日の曜日までの日付を前月表示
            Dim d As Date = CDate(CurDate & "/01").AddDays(-1)
            ' i starts at the previous month's last day minus (dow - 1) and is incremented before
            ' use: with 30 and dow 4 it starts at 27, so the first grey day is 28.
            Dim i As Integer = d.Day - (dow - 1)
            For iX As Integer = 7 To 7 + dow - 2
                i += 1
                DateAndPropertyEditSub(iX - 7, 1, CDate(d.ToString("yyyy/MM") & "/" & i), Color.Gray)
            Next
        End If

        Dim newDate As Date = CStr(CInt(NumericUpDown2.Value)) & "/" & CStr(CInt(NumericUpDown3.Value)) & "/01"
        Dim tDate As Date = DateAdd(DateInterval.Day, -1, DateAdd(DateInterval.Month, 1, newDate))
        LastDay = tDate.Day
        date2 = 0
        For iX As Integer = 7 + dow - 1 To 7 + dow - 1 + LastDay - 1
            ' Row is iX \ 7 and column is iX minus row times 7; cell 10 is row 1, column 3.
            Dim setrow As Integer = CInt(Int(iX / 7))
            date2 = date2 + 1
            DateAndPropertyEditSub(iX - setrow * 7, setrow, CDate(CurDate & "/" & date2), Calendar1.DefaultCellStyle.ForeColor)
        Next

        '日付以降のセル/次の月
        Dim dSpare As Date = CDate(CurDate & "/01").AddMonths(1)
        Dim ctr As Integer = 0
        ' Runs to cell 48; the latest last day, a 31-day month starting on a Saturday, ends in
        ' cell 43, so six date rows are always enough.
        For iX As Integer = 7 + dow - 1 + LastDay To 49 - 1
            Dim setr As Integer = CInt(Int(iX / 7))
            ctr = ctr + 1
            DateAndPropertyEditSub(iX - setr * 7, setr, CDate(dSpare.ToString("yyyy/MM") & "/" & ctr), Color.Gray)
        Next
        Calendar1.ClearSelection()
    End Sub

    ''' <summary>
    ''' Writes the day number, the Date tag and the colour, makes the background pink when the date
    ''' equals the field CurDate, then sets the type weight from the file.
    ''' </summary>
    Private Sub DateAndPropertyEditSub(col As Integer, row As Integer, hizuke As Date, FColor As Color)
        Calendar1.Item(col, row).Value = CStr(hizuke.Day)
        Calendar1.Item(col, row).Tag = hizuke
        Calendar1.Item(col, row).Style.ForeColor = FColor
        Calendar1.Item(col, row).Style.BackColor =
            CType(IIf(hizuke = CurDate, Color.Pink, Calendar1.DefaultCellStyle.BackColor), Color)

        ' Opens, reads and closes the file once per cell, so each redraw does 42 file opens.
        CalendarBoldSub(col, row, hizuke)
    End Sub

    ''' <summary>
    ''' Makes a cell bold when its day has a record with any non-zero field or a non-blank comment;
    ''' blank padding records and days past the end of the file stay regular.
    ''' </summary>
    Private Sub CalendarBoldSub(col As Integer, row As Integer, hizuke As Date)
        If File.Exists(cWeatherFile) Then

            cWeatherFileOpenSub()
            cWeatherFileRecNo = DateDiff(DateInterval.Day, #1/1/2000#, hizuke) + 1

            If LOF(cWeatherFileNo) \ Len(cWeatherFileRec) >= cWeatherFileRecNo And cWeatherFileRecNo > 0 Then
                'キーによるランダムファイルの読込み
                FileGet(cWeatherFileNo, cWeatherFileRec, cWeatherFileRecNo)

                If cWeatherFileRec.Tenki1 > 0 OrElse
                   cWeatherFileRec.Tenki2 > 0 OrElse
                   cWeatherFileRec.Tenki3 > 0 OrElse
                   cWeatherFileRec.Tenki4 > 0 OrElse
                   cWeatherFileRec.Tenki5 > 0 OrElse
                   cWeatherFileRec.Tenki6 > 0 OrElse
                   cWeatherFileRec.Kion1 > 0 OrElse
                   cWeatherFileRec.Kion2 > 0 OrElse
                   cWeatherFileRec.Kion3 > 0 OrElse
                   cWeatherFileRec.Kion4 > 0 OrElse
                   cWeatherFileRec.Kion5 > 0 OrElse
                   cWeatherFileRec.Kion6 > 0 OrElse
                   cWeatherFileRec.Kaze1 > 0 OrElse
                   cWeatherFileRec.Kaze2 > 0 OrElse
                   cWeatherFileRec.Kaze3 > 0 OrElse
                   cWeatherFileRec.Kaze4 > 0 OrElse
                   cWeatherFileRec.Kaze5 > 0 OrElse
                   cWeatherFileRec.Kaze6 > 0 OrElse
                   cWeatherFileRec.KionMin > 0 OrElse
                   cWeatherFileRec.KionMax > 0 OrElse
                   cWeatherFileRec.Kion1s > 0 OrElse
                   cWeatherFileRec.Kion2s > 0 OrElse
                   cWeatherFileRec.Kion3s > 0 OrElse
                   cWeatherFileRec.Kion4s > 0 OrElse
                   cWeatherFileRec.Kion5s > 0 OrElse
                   cWeatherFileRec.Kion6s > 0 OrElse
                   cWeatherFileRec.KionMins > 0 OrElse
                   cWeatherFileRec.KionMaxs > 0 OrElse
                   Trim(cWeatherFileRec.Comment) <> "" Then

                    Calendar1.Item(col, row).Style.Font = New Font(Calendar1.DefaultCellStyle.Font, FontStyle.Bold)
                Else
                    'データがない場合には
                    Calendar1.Item(col, row).Style.Font = New Font(Calendar1.DefaultCellStyle.Font, FontStyle.Regular)
                End If
            Else
                '最終データより後のデータがない場合には
                Calendar1.Item(col, row).Style.Font = New Font(Calendar1.DefaultCellStyle.Font, FontStyle.Regular)
            End If

            cWeatherFileCloseSub()
        End If
    End Sub
    ''' <summary>
    ''' A click on a temperature box opens the picker below that box if none is open, or closes the
    ''' open one; a click anywhere else closes it. The tool strip is disabled while the picker is
    ''' open, so the day cannot change during a pick.
    ''' </summary>
    Private Sub frmWeatherInput_MouseClick(sender As Object, e As EventArgs)
        Select Case sender.name
            Case "TextBox2_0", "TextBox2_1", "TextBox2_2", "TextBox2_3", "TextBox2_4", "TextBox2_5", "TextBox3", "TextBox4"
                If InputWinOpen Then
                    FmKionSelect.Close()
                    InputWinOpen = False
                    ToolStrip1.Enabled = True
                Else
                    ' Screen point at the box's bottom left; it is set, together with Order and
                    ' KionTextBox, before the picker is shown.
                    pLocation2 = GroupBox1.PointToScreen(New Point(CType(sender, TextBox).Left, CType(sender, TextBox).Bottom))
                    Select Case CType(sender, TextBox).Name
                        ' Order is 0 for temperature slots 0, 1 and 5 and for the minimum box, and
                        ' 1 for the rest.
                        Case "TextBox2_0", "TextBox2_1", "TextBox2_5", "TextBox3"
                            Order = 0
                        Case Else
                            Order = 1
                    End Select
                    KionTextBox = sender
                    FmKionSelect = New FrmKionSelect
                    FmKionSelect.Show(Me)
                    InputWinOpen = True
                    ToolStrip1.Enabled = False
                End If
            Case Else
                If InputWinOpen Then
                    FmKionSelect.Close()
                    InputWinOpen = False
                    ToolStrip1.Enabled = True
                End If
        End Select

    End Sub

    ''' <summary>
    ''' While the pointer is over a button, the strip's own item tooltips are turned off and a
    ''' balloon tooltip with that item's text is set on the strip for 5 seconds.
    ''' </summary>
    Private Sub ToolStrip8Button_MouseEnter(sender As Object, e As EventArgs) _
        Handles tsGraph.MouseEnter, tsHelp.MouseEnter, tsList.MouseEnter,
            tsTool.MouseEnter, tsBack.MouseEnter, tsClear.MouseEnter,
            tsNext.MouseEnter, tsSave.MouseEnter, tsExit.MouseEnter
        ToolStrip1.ShowItemToolTips = False
        ToolTip1.AutoPopDelay = 5000
        ToolTip1.IsBalloon = True
        ToolTip1.SetToolTip(ToolStrip1, sender.tooltiptext)
    End Sub

    Private Sub ToolStrip1_MouseMove(sender As Object, e As MouseEventArgs) Handles ToolStrip1.MouseMove
        ' Off the buttons, item tooltips come back and the balloon text is cleared.
        If Not TypeOf ToolStrip1.GetItemAt(e.Location) Is ToolStripButton Then
            ToolStrip1.ShowItemToolTips = True
            ToolTip1.SetToolTip(ToolStrip1, "")
        End If
    End Sub

    ''' <summary>
    ''' The balloon is sized by measuring its text in a 30-point font.
    ''' </summary>
    Private Sub ToolTip1_Popup(sender As Object, e As PopupEventArgs) Handles ToolTip1.Popup
        Dim f As New Font("メイリオ", 30)
        e.ToolTipSize = TextRenderer.MeasureText(ToolTip1.GetToolTip(e.AssociatedControl), f)
    End Sub


End Class
End Namespace
