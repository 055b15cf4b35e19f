' Drives a small pop-up form for recording one day's weather icon, low and high temperature, and a
' comment. The form points at a spot on the parent form, slides in, and on Shown loads the icon
' images, builds the temperature lists for the current season and reads the stored entry for
' WeaCurDate. Edits enable TsSave. Saving writes the icon index through Weather and the
' temperatures and comment through KionInfo. Day navigation saves pending edits first, then moves
' WeaCurDate and reads that day's entry.
Imports System.Drawing.Drawing2D
Imports Microsoft.VisualBasic.FileIO
Imports System.IO
Imports LorraRia
Namespace PelreNix.NX

Public Class frmWeather
    ''' <summary>
    ''' Stays False until Shown has filled the controls, so that the TextChanged and DropDownClosed
    ''' events raised while filling them do not enable TsSave.
    ''' </summary>
    Private LoadSw As Boolean = False
    Private CurDate As Date
    ''' <summary>
    ''' The date actually shown and saved; CurDateLink seeds it and the Next/Back buttons and
    ''' Up/Down keys move it one day at a time.
    ''' </summary>
    Private WeaCurDate As Date
    Private ImportDataFolder As String
    Private weatherFile As String
    Private KionFile As String
    Private splWeatherImageFolder As String
    Private splWeatherTextFile As String
    ''' <summary>
    ''' 0 means no icon is chosen; otherwise the chosen icon's array index plus one, so WeatherIdx 5
    ''' means Picture1(4) and file A04.png.
    ''' </summary>
    Private WeatherIdx As Integer
    Private WeatherMark As Image
    Private KionL As String
    Private KionH As String
    Private KionComment As String
    ''' <summary>
    ''' Thirty picture boxes from the designer, indexed by the number after the underscore in their
    ''' names; controlArrayDefineSub fills the array.
    ''' </summary>
    Private Picture1(29) As PictureBox
    Private CloseBtnClick As Boolean
    Private OyaForm As New TRZR_Diary.NX.Form1
    ''' <summary>
    ''' 0 lists whole-degree temperatures; any other value lists tenths of a degree.
    ''' </summary>
    Public KionTani As Integer
    Public MarkClick As Boolean
    ''' <summary>
    ''' Four low/high pairs, one per season: pair 1 for March–May, 2 for June–August, 3 for
    ''' September–November, 4 for the remaining months (see KionHaniKumitateSub).
    ''' </summary>
    Public KionLLimit1 As Integer
    Public KionHLimit1 As Integer
    Public KionLLimit2 As Integer
    Public KionHLimit2 As Integer
    Public KionLLimit3 As Integer
    Public KionHLimit3 As Integer
    Public KionLLimit4 As Integer
    Public KionHLimit4 As Integer
    ''' <summary>
    ''' Low and high ends of the current season's range; item n (n ≥ 1) of each combo box is
    ''' computed from one of them.
    ''' </summary>
    Private sKion As Single
    Private eKion As Single
    Public splWeatherText(29) As String
    ''' <summary>
    ''' Shape geometry shared by RegionCreateSub and the Load positioning: sizex is the width of the
    ''' pointer strip on the left, sizey the height of the pointer's base and sizez the pointer
    ''' tip's distance from the top.
    ''' </summary>
    Private sizez As Integer
    Private sizex As Integer
    Private sizey As Integer
    Private pTStrip3Loc As Point
    Private pHeight As Integer

    ''' <summary>
    ''' Oya is the parent form whose refresh routine is called after the weather list is opened;
    ''' TStrip3Loc and height give the point the pop-up should point at.
    ''' </summary>
    Public Sub New(ByRef Oya As System.Windows.Forms.Form, TStrip3Loc As Point, height As Integer)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        Dim w() As String

        CommonInitializeSub(Me)
        OyaForm = Oya
        pTStrip3Loc = TStrip3Loc : pHeight = height

        ImportDataFolder = Application.StartupPath & "\ImportDataFolder"
        weatherFile = TALNOREL_Path & "Weather.dat"
        KionFile = TALNOREL_Path & "Kion.dat"
        splWeatherImageFolder = ImportDataFolder & "\splWeatherImageFolder"
        splWeatherTextFile = splWeatherImageFolder & "\splWeatherTextFile.txt"

        KionTani = GetSetting("TALNOREL_Diary.NP", "splWeather", "KionTani", "0")
        ' The setting must hold eight "/"-separated numbers, in the season order low, high; with
        ' fewer than eight, the indexing below throws.
        w = Split(GetSetting("TALNOREL_Diary.NP", "splWeather", "KionLHLimit", "-30/50/-30/50/-30/50/-30/50"), "/")
        KionLLimit1 = CSng(w(0)) : KionHLimit1 = CSng(w(1))
        KionLLimit2 = CSng(w(2)) : KionHLimit2 = CSng(w(3))
        KionLLimit3 = CSng(w(4)) : KionHLimit3 = CSng(w(5))
        KionLLimit4 = CSng(w(6)) : KionHLimit4 = CSng(w(7))
        MarkClick = GetSetting("TALNOREL_Diary.NP", "splWeather", "MarkClick", "False")

        sizex = 32 : sizey = 28 : sizez = 65

    End Sub

    ''' <summary>
    ''' Must be set before the form is shown, because the Shown handler reads WeaCurDate for the
    ''' season range and the stored entry.
    ''' </summary>
    Public WriteOnly Property CurDateLink As Date
        Set(value As Date)
            CurDate = value
            WeaCurDate = value
        End Set
    End Property

    Private Sub frmWeather_Load(sender As Object, e As EventArgs) Handles Me.Load
        DarkMode = GetSetting("TALNOREL_Diary.NP", "StartUp", "DarkMode", "False")
        Dim dm As New LorraRia.DarkMode()
        dm.ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)
        If DarkMode Then TextBox1.BackColor = BaseMiddleColor

        fmWeather = Me
        Me.BackColor = BaseLightColor
        ' The window top is placed sizez above TStrip3Loc.Y + height, so the pointer tip, which
        ' sits sizez from the top of the region, lands exactly on that point: with Y 100 and
        ' height 40 the top is at 75 and the tip at 140.
        Me.Location = New Point(pTStrip3Loc.X + 30, pTStrip3Loc.Y + pHeight - sizez)
        ' Must come before the Shown handler, because ImageImportSub and the paint and click
        ' handlers index Picture1.
        Call controlArrayDefineSub()
        TextBox1.Font = New Font(TextBox1.Font.Name, CInt(GetSetting("TALNOREL_Diary.NP", "StartUp", "CmtFontSize", "10")))
        Call RegionCreateSub()
        ' Win32 flags: activate the window and slide it in from left to right over 700 ms.
        AnimateWindow(Me.Handle, 700, AW_ACTIVATE Or AW_HOR_POSITIVE)
    End Sub

    Private Sub Me_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        Dim gg = New Gradation()

        gg.ControlGradation(Label1, e.Graphics, BaseMiddleColor, BaseLightColor, SystemColors.Control, 1)
    End Sub

    Private Sub Picture1_Paint(sender As Object, e As PaintEventArgs)
        ' Takes the number after the underscore in the control name, so Picture1_12 gives 12, and
        ' that box is framed in red when WeatherIdx is 13.
        Dim cnt As Integer = CInt(Mid(sender.name, InStr(sender.name, "_") + 1))
        If WeatherIdx > 0 AndAlso WeatherIdx = cnt + 1 Then
            e.Graphics.DrawRectangle(New Pen(Color.Red, 3), New Rectangle(New Point(1, 1), New Size(CType(sender, PictureBox).Width - 3, CType(sender, PictureBox).Height - 3)))
        Else
            e.Graphics.DrawRectangle(New Pen(Color.Gray, 1), New Rectangle(New Point(0, 0), New Size(CType(sender, PictureBox).Width - 1, CType(sender, PictureBox).Height - 1)))
        End If
    End Sub

    ''' <summary>
    ''' Order matters: icons first, then the season's temperature lists, then the stored entry,
    ''' whose temperatures are looked up as text in those lists.
    ''' </summary>
    Private Sub frmWeather_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Call ImageImportSub()
        Call KionHaniKumitateSub()
        Call WeatherDataReadSub()
        TextBox1.Select()
        TextBox1.SelectionStart = TextBox1.Text.Length  '文字列の末尾にカーソルを移動する
        ' Set last so that the control filling above does not count as a user edit.
        LoadSw = True
    End Sub

    Private Sub frmWeather_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' An enabled TsSave means unsaved edits, so the user is asked before they are dropped.
        If TsSave.Enabled Then
            If MsgBox("登録せずにウィンドウを閉じてもいいですか？", vbQuestion + vbYesNo, "徒然Diary.NX") = MsgBoxResult.No Then
                e.Cancel = True
            End If
        End If
        ' The help window is looked for and closed on every closing attempt, whether or not the
        ' user cancelled above.
        For Each f As Form In My.Application.OpenForms
            If f.Name = "frmHelp" Then
                f.Close()
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Builds a rounded rectangle from x = sizex to the right edge, plus a triangular pointer on
    ''' the left whose tip is at (0, sizez) and whose base runs along x = sizex from sizez − sizey\2
    ''' to sizez + sizey\2 (51 to 79 with the values set in the constructor).
    ''' </summary>
    Private Sub RegionCreateSub()
        Dim sizeN As Integer = 20
        Dim path As New GraphicsPath

        path.StartFigure()
        path.AddArc(New Rectangle(sizex, 0, sizeN, sizeN), 180, 90)
        path.AddLine(Me.Width - sizeN, 0, sizex + sizeN, 0)
        path.AddArc(New Rectangle(Me.Width - sizeN, 0, sizeN, sizeN), 270, 90)
        path.AddLine(Me.Width, Me.Height - sizeN, Me.Width, sizeN)
        path.AddArc(New Rectangle(Me.Width - sizeN, Me.Height - sizeN, sizeN, sizeN), 0, 90)
        path.AddLine(sizex + sizeN, Me.Height, Me.Width, Me.Height)
        path.AddArc(New Rectangle(sizex, Me.Height - sizeN, sizeN, sizeN), 90, 90)
        ' The left edge is drawn downward-to-upward in pieces so that the pointer triangle is
        ' inserted between the lower and upper corners.
        path.AddLine(sizex, Me.Height - sizeN, sizex, sizez + sizey \ 2)
        path.AddLine(sizex, sizez + sizey \ 2, 0, sizez)
        path.AddLine(0, sizez, sizex, sizez - sizey \ 2)
        path.AddLine(sizex, sizez - sizey \ 2, sizex, sizeN)
        path.CloseFigure()

        Me.Region = New Region(path)
        path.Dispose()

    End Sub

    Private Sub ComboBox1_Combobox2_DropDownClosed(sender As Object, e As EventArgs) Handles ComboBox1.DropDownClosed, ComboBox2.DropDownClosed
        If LoadSw Then
            TsSave.Enabled = True
            TextBox1.Focus()
        End If
    End Sub

    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged
        If LoadSw Then
            ' Shows the characters left before MaxLength, for example 200 − 15 gives "残185字".
            Label5.Text = "残" & TextBox1.MaxLength - TextBox1.Text.Length & "字"
            TsSave.Enabled = True
        End If
    End Sub

    Private Sub Picture1_Click(sender As Object, e As EventArgs)
        Dim cnt As Integer = CInt(Mid(sender.name, InStr(sender.name, "_") + 1))
        Dim f As String

        ' Clicking the already-selected icon clears the choice; clicking another loads its image
        ' and selects it.
        If cnt + 1 = WeatherIdx Then
            WeatherIdx = 0
            WeatherMark = Nothing
            TsSave.Enabled = True
        Else
            ' Icon files are named A plus the two-digit array index, so Picture1_3 maps to
            ' A03.png.
            f = splWeatherImageFolder & "\A" & Format(cnt, "00") & ".png"
            If File.Exists(f) Then
                WeatherIdx = cnt + 1
                WeatherMark = Image.FromStream(New MemoryStream(File.ReadAllBytes(f)))
                TsSave.Enabled = True
            Else
                MsgBox("お天気の記録用アイコンが存在しません。" & vbCrLf & vbCrLf & "再インストールして、それでも駄目ならば作者に連絡して下さい", vbCritical, "徒然Diary.NX")
                WeatherIdx = 0
                WeatherMark = Nothing
                TsSave.Enabled = False
            End If
        End If

        ' With MarkClick off the boxes are repainted to move the red frame; with it on, choosing
        ' an icon saves and closes at once, while deselecting only clears the choice.
        Select Case MarkClick
            Case False
                For i As Integer = 0 To Picture1.GetUpperBound(0)
                    Picture1(i).Invalidate()
                Next i
            Case True
                If WeatherIdx > 0 Then
                    ' The TsSave branch itself: Mono's PerformClick raises no ItemClicked.
                    WeatherAndKionSaveSub() : Me.Close()
                End If
        End Select
    End Sub

    Private Sub Picture1_MouseEnter(sender As Object, e As EventArgs)
        ' Hover shows a gray-tinted version of the icon; MouseLeave puts back InitialImage.
        If CType(sender, PictureBox).Image IsNot Nothing Then PicAlphaDispSub(CType(sender, PictureBox), 0.7, Color.Gray)
    End Sub

    Private Sub Picture1_MouseLeave(sender As Object, e As EventArgs)
        ' This restores the image captured in controlArrayDefineSub, or the one ImageImportSub
        ' loaded from file in its place.
        CType(sender, PictureBox).Image = CType(sender, PictureBox).InitialImage
    End Sub

    Private Sub ToolStrip1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TsSave.MouseEnter, TsClose.MouseEnter, TsClear.MouseEnter, TsWeatherList.MouseEnter, TsBack.MouseEnter, TsTool.MouseEnter, TsHelp.MouseEnter, TsNext.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub ToolStrip1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TsSave.MouseLeave, TsClose.MouseLeave, TsClear.MouseLeave, TsWeatherList.MouseLeave, TsBack.MouseLeave, TsTool.MouseLeave, TsHelp.MouseLeave, TsNext.MouseLeave
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub ToolStrip1_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked
        Select Case e.ClickedItem.Name
            Case "TsClose"
                CloseBtnClick = True
                Me.Close()
            Case "TsSave"
                ' Saves even when TsSave is disabled, so an unchanged entry is rewritten too.
                WeatherAndKionSaveSub()
                Me.Close()

            Case "TsClear"
                WeatherIdx = 0 : WeatherMark = Nothing
                KionL = "" : KionH = "" : KionComment = ""
                ' Item 0 of each temperature list is the blank entry, meaning "no value".
                ComboBox1.SelectedIndex = 0
                ComboBox2.SelectedIndex = 0
                TextBox1.Text = ""
                Label5.Text = "残" & TextBox1.MaxLength - TextBox1.Text.Length & "字"
                TsSave.Enabled = True
                For i As Integer = 0 To Picture1.GetUpperBound(0)
                    Picture1(i).Invalidate()
                Next i
                MsgBox("入力データをクリアしました", vbInformation, "徒然Diary.NX")

            Case "TsNext"
                ' Pending edits are saved before the date changes, since WeatherDataReadSub
                ' overwrites every control.
                If TsSave.Enabled Then
                    WeatherAndKionSaveSub()
                End If
                WeaCurDate = WeaCurDate.AddDays(1)
                Call WeatherDataReadSub()

            Case "TsBack"
                If TsSave.Enabled Then
                    WeatherAndKionSaveSub()
                End If
                WeaCurDate = WeaCurDate.AddDays(-1)
                Call WeatherDataReadSub()

            Case "TsWeatherList"
                ' Saves first so that the parent's refresh routine and the list view see the
                ' current entry.
                WeatherAndKionSaveSub()
                OyaForm.WeatherMarkAndKionEditSub_Form1()
                Dim fmWeatherView As New JaldaZa.NX.frmWeatherView(WeaCurDate.ToString("yyyy/MM/dd"))
                fmWeatherView.Dispose()

            Case "TsTool"
                Dim fmKionToroku As New frmKionToroku()
                fmKionToroku.ShowDialog()
                ' After the dialog reports a change, the temperature lists are rebuilt and the day
                ' is read again, which replaces any unsaved edits on screen.
                If fmKionToroku.ResultLink Then
                    Call KionHaniKumitateSub()
                    Call WeatherDataReadSub()
                    MsgBox("入力データが初期化されました", vbInformation, "徒然Diary.NX")
                End If
                fmKionToroku.Dispose()
            Case "TsHelp"
                Dim fm As New TRZR_Help.NX.frmHelp()
                fm.cmdLinkAddress = "Input.htm#0061"
                fm.Show(Me)
        End Select
    End Sub

    Private Sub frmWeather_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                ' Only Shift+Enter saves and closes; a plain Enter is left to the focused control.
                If (e.Modifiers And Keys.Shift) = Keys.Shift Then
                    If TsSave.Enabled Then
                        WeatherAndKionSaveSub()
                        Me.Close()
                    End If
                    e.SuppressKeyPress = True
                End If
            Case Keys.Escape
                CloseBtnClick = True
                Me.Close()
            ' Up goes to the next day and Down to the previous one, with the same save-first rule
            ' as the toolbar buttons.
            Case Keys.Up
                If TsSave.Enabled Then
                    WeatherAndKionSaveSub()
                End If
                WeaCurDate = WeaCurDate.AddDays(1)
                Call WeatherDataReadSub()
            Case Keys.Down
                If TsSave.Enabled Then
                    WeatherAndKionSaveSub()
                End If
                WeaCurDate = WeaCurDate.AddDays(-1)
                Call WeatherDataReadSub()
        End Select
    End Sub

    Private Sub controlArrayDefineSub()
        Picture1(0) = Picture1_0 : Picture1(1) = Picture1_1 : Picture1(2) = Picture1_2 : Picture1(3) = Picture1_3
        Picture1(4) = Picture1_4 : Picture1(5) = Picture1_5 : Picture1(6) = Picture1_6 : Picture1(7) = Picture1_7
        Picture1(8) = Picture1_8 : Picture1(9) = Picture1_9 : Picture1(10) = Picture1_10 : Picture1(11) = Picture1_11
        Picture1(12) = Picture1_12 : Picture1(13) = Picture1_13 : Picture1(14) = Picture1_14 : Picture1(15) = Picture1_15
        Picture1(16) = Picture1_16 : Picture1(17) = Picture1_17 : Picture1(18) = Picture1_18 : Picture1(19) = Picture1_19
        Picture1(20) = Picture1_20 : Picture1(21) = Picture1_21 : Picture1(22) = Picture1_22 : Picture1(23) = Picture1_23
        Picture1(24) = Picture1_24 : Picture1(25) = Picture1_25 : Picture1(26) = Picture1_26 : Picture1(27) = Picture1_27
        Picture1(28) = Picture1_28 : Picture1(29) = Picture1_29
        For i As Integer = 0 To Picture1.GetUpperBound(0)
            ' Keeps the designer image in InitialImage so MouseLeave can undo the hover tint.
            Picture1(i).InitialImage = Picture1(i).Image
            Picture1(i).BorderStyle = BorderStyle.None
            ' Tooltips come from splWeatherText as it stands when Load runs; entries filled in
            ' later are not picked up here.
            ToolTip1.SetToolTip(Picture1(i), splWeatherText(i))
            AddHandler Picture1(i).Click, AddressOf Picture1_Click
            AddHandler Picture1(i).MouseEnter, AddressOf Picture1_MouseEnter
            AddHandler Picture1(i).MouseLeave, AddressOf Picture1_MouseLeave
            AddHandler Picture1(i).Paint, AddressOf Picture1_Paint
        Next
    End Sub

    ''' <summary>
    ''' Reads the icon and temperature entry for WeaCurDate into the fields and controls, then marks
    ''' the form as unchanged.
    ''' </summary>
    Private Sub WeatherDataReadSub()
        Dim bu As New Weather(weatherFile, splWeatherImageFolder)
        Dim rs As KionInfo
        Dim img As String

        bu.weatherDataRead(WeaCurDate)
        WeatherIdx = bu.WeatherMarkIdxPro
        If WeatherIdx = 0 Then
            WeatherMark = Nothing
        Else
            img = splWeatherImageFolder & "\A" & Format(WeatherIdx - 1, "00") & ".png"
            ' WeatherMark is replaced only when the icon file exists.
            If File.Exists(img) Then WeatherMark = Image.FromStream(New MemoryStream(File.ReadAllBytes(img)))
        End If

        rs = New KionInfo(KionFile)
        rs.KionDataRead(WeaCurDate.ToString("yyyy/MM/dd"))
        KionL = rs.KionLStrLink : KionH = rs.KionHStrLink : KionComment = rs.CommentLink
        ComboBox1.Text = ""
        If KionL <> "" Then
            Select Case KionTani
                ' Stored values are reformatted to the current unit so the text matches a list
                ' item, for example "12" shown as "12.0" in tenth-degree mode.
                Case 0 : ComboBox1.Text = CInt(KionL).ToString("0")
                Case 1 : ComboBox1.Text = CSng(KionL).ToString("0.0")
            End Select
        End If
        ComboBox2.Text = ""
        If KionH <> "" Then
            Select Case KionTani
                Case 0 : ComboBox2.Text = CInt(KionH).ToString("0")
                Case 1 : ComboBox2.Text = CSng(KionH).ToString("0.0")
            End Select
        End If
        TextBox1.Text = KionComment
        Label5.Text = "残" & TextBox1.MaxLength - TextBox1.Text.Length & "字"
        GroupBox1.Text = WeaCurDate.ToString("yyyy/MM/dd（ddd）")
        ' Must follow the control assignments, because setting TextBox1.Text after Shown raises
        ' TextChanged, which enables TsSave.
        TsSave.Enabled = False
        CloseBtnClick = False
    End Sub

    ''' <summary>
    ''' Temperatures are rebuilt from the selected list position rather than from the text, so they
    ''' depend on the selected item being the one displayed.
    ''' </summary>
    Private Sub WeatherAndKionSaveSub()
        KionL = ""
        If ComboBox1.Text <> "" Then
            Select Case KionTani
                ' ComboBox1 ascends from sKion after the blank item: with sKion −30, index 31
                ' gives −30 + 30 = 0; in tenth mode index 3 gives sKion + 0.2.
                Case 0 : KionL = (sKion + (ComboBox1.SelectedIndex - 1)).ToString("0")
                Case Else : KionL = (sKion + (ComboBox1.SelectedIndex - 1) * 0.1).ToString("0.0")
            End Select
        End If
        KionH = ""
        If ComboBox2.Text <> "" Then
            Select Case KionTani
                ' ComboBox2 descends from eKion: with eKion 50, index 21 gives 50 − 20 = 30.
                Case 0 : KionH = (eKion - (ComboBox2.SelectedIndex - 1)).ToString("0")
                Case Else : KionH = (eKion - (ComboBox2.SelectedIndex - 1) * 0.1).ToString("0.0")
            End Select
        End If
        KionComment = TextBox1.Text.Trim

        ' The two stores are written in separate Try blocks, so a failure in one still lets the
        ' other be saved.
        Try
            Dim bu As New Weather(weatherFile)
            bu.weatherDataWrite(WeaCurDate.ToString("yyyyMMdd"), WeatherIdx)
        Catch ex As Exception
            MsgBox("お天気の保存が失敗しました。" & vbCrLf & "エラー番号：" & Err.Number & vbCrLf & ex.ToString, MsgBoxStyle.Exclamation, "徒然Diary.NX")
        End Try

        Try
            Dim rs As New KionInfo(KionFile)
            rs.KionDataWrite(WeaCurDate, KionL, KionH, KionComment)
        Catch ex As Exception
            MsgBox("気温データの保存が失敗しました。" & vbCrLf & "エラー番号：" & Err.Number & vbCrLf & ex.ToString, MsgBoxStyle.Exclamation, "徒然Diary.NX")
        End Try

        ' Disabled even after a failed write, so the close prompt will not ask again.
        TsSave.Enabled = False
    End Sub

    ''' <summary>
    ''' Chooses the season's range from WeaCurDate's month and rebuilds both lists; it runs only on
    ''' Shown and after the tool dialog, not on day navigation.
    ''' </summary>
    Private Sub KionHaniKumitateSub()
        Select Case WeaCurDate.Month
            Case 3, 4, 5 : sKion = KionLLimit1 : eKion = KionHLimit1
            Case 6, 7, 8 : sKion = KionLLimit2 : eKion = KionHLimit2
            Case 9, 10, 11 : sKion = KionLLimit3 : eKion = KionHLimit3
            Case Else : sKion = KionLLimit4 : eKion = KionHLimit4
        End Select

        ComboBox1.Items.Clear()
        ComboBox1.Items.Add("")
        Select Case KionTani
            Case 0
                ' Whole-degree mode: a blank item, then sKion up to eKion inclusive, so −30 to 50
                ' gives 82 items.
                For cnt As Integer = sKion To eKion
                    ComboBox1.Items.Add(cnt.ToString("0"))
                Next
            Case Else
                For cnt As Single = sKion To eKion Step 0.1
                    ComboBox1.Items.Add(CSng(cnt).ToString("0.0"))
                Next
        End Select

        ComboBox2.Items.Clear()
        ComboBox2.Items.Add("")
        Select Case KionTani
            Case 0
                ' The high list runs the other way, from eKion down to sKion, which is what the
                ' subtraction in WeatherAndKionSaveSub assumes.
                For cnt As Integer = eKion To sKion Step -1
                    ComboBox2.Items.Add(cnt.ToString("0"))
                Next
            Case Else
                For cnt As Single = eKion To sKion Step -0.1
                    ComboBox2.Items.Add(CSng(cnt).ToString("0.0"))
                Next
        End Select
    End Sub

    ''' <summary>
    ''' Owner-draws both temperature lists in a fixed 9-point font; index −1 (the edit area with no
    ''' item) gets only the background and focus rectangle.
    ''' </summary>
    Private Sub ComboBox1_2_DrawItem(sender As Object, e As System.Windows.Forms.DrawItemEventArgs) Handles ComboBox1.DrawItem, ComboBox2.DrawItem
        Dim itemName As String
        e.DrawBackground()
        If e.Index >= 0 Then
            itemName = DirectCast(sender, System.Windows.Forms.ComboBox).Items(e.Index)
            Dim FocusFont As New Font("Meiryo UI", 9)
            With e
                .Graphics.DrawString(itemName, FocusFont, New SolidBrush(.ForeColor), .Bounds.X, .Bounds.Y)
            End With
        End If
        e.DrawFocusRectangle()
    End Sub

    Private Sub ImageImportSub()
        Try
            If Directory.Exists(splWeatherImageFolder) Then
                Dim files() As String = IO.Directory.GetFiles(splWeatherImageFolder)
                For Each fn In files
                    ' Only files whose name starts with A are taken, and the next two characters
                    ' give the Picture1 index, so A07.png replaces box 7.
                    If Path.GetFileName(fn).Substring(0, 1) = "A" Then
                        With Picture1(CInt(Path.GetFileName(fn).Substring(1, 2)))
                            .Image = Image.FromStream(New MemoryStream(File.ReadAllBytes(fn)))
                            .InitialImage = .Image ' what MouseLeave restores
                        End With
                    End If
                Next
            End If
        Catch ex As Exception
            MsgBox("読み込めないお天気画像がありました｡", vbCritical, "徒然Diary.NX")
        End Try
    End Sub

    ''' <summary>
    ''' While over a toolbar button, the strip's own item tooltips are turned off and the button's
    ''' ToolTipText is shown as a balloon from ToolTip1 instead.
    ''' </summary>
    Private Sub ToolStrip8Button_MouseEnter(sender As Object, e As EventArgs) Handles TsSave.MouseEnter, TsWeatherList.MouseEnter, TsTool.MouseEnter, TsHelp.MouseEnter, TsNext.MouseEnter, TsBack.MouseEnter, TsClose.MouseEnter, TsClear.MouseEnter
        ToolStrip1.ShowItemToolTips = False
        ToolTip1.AutoPopDelay = 5000
        ToolTip1.IsBalloon = True
        ToolTip1.SetToolTip(ToolStrip1, sender.tooltiptext)
    End Sub

    Private Sub ToolStrip1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ToolStrip1.MouseMove
        ' Moving off the buttons turns item tooltips back on and clears the balloon text set on
        ' MouseEnter.
        If Not TypeOf ToolStrip1.GetItemAt(e.Location) Is ToolStripButton Then
            ToolStrip1.ShowItemToolTips = True
            ToolTip1.SetToolTip(ToolStrip1, "")
        End If
    End Sub

    Private Sub ToolTip1_Popup(sender As Object, e As PopupEventArgs) Handles ToolTip1.Popup
        e.ToolTipSize = New Size(500, 50)
    End Sub


    ''' <summary>
    ''' Win32 AnimateWindow flags; only AW_HOR_POSITIVE and AW_ACTIVATE are passed, in the Load
    ''' handler.
    ''' </summary>
    Private Const AW_HOR_POSITIVE As Integer = &H1
    Private Const AW_HOR_NEGATIVE As Integer = &H2
    Private Const AW_VER_POSITIVE As Integer = &H4
    Private Const AW_VER_NEGATIVE As Integer = &H8
    Private Const AW_CENTER As Integer = &H10
    Private Const AW_HIDE As Integer = &H10000
    Private Const AW_ACTIVATE As Integer = &H20000
    Private Const AW_SLIDE As Integer = &H40000
    Private Const AW_BLEND As Integer = &H80000

End Class
End Namespace
