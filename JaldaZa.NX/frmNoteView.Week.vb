' Shows one diary week as a modal form. The constructor stores the requested date and tab, hides
' the caption labels and opens the form with ShowDialog. Load applies dark mode, builds the
' per-day control arrays and the tabs, and clears the seven day slots. Shown works out the first
' day of the week, fills day 0 at once and lets Timer1 fill days 1 to 6, one per tick; only then
' does loadSw turn on the grid redraw done by the paint, scroll and resize handlers. Closing saves
' the settings, removes three registry values, closes any help form and disposes the form.
Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.IO
Imports Microsoft.Win32
Namespace JaldaZa.NX
Partial Public Class frmNoteView
    Inherits System.Windows.Forms.Form

    Public xPosition As Integer
    Public yPosition As Integer

    ''' <summary>
    ''' ShowDialog at the end raises Load and blocks until the form closes, so cmdToday and cmdTab
    ''' must be assigned before it, as Load reads both.
    ''' </summary>
    Public Sub New(ByVal argToday As String, ByVal argTab As Integer)
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        cmdToday = argToday
        cmdTab = argTab

        CommonInitializeSub(Me)

        'Initialize textbox caption
        Panel7.Visible = False
        ' These captions stay hidden until the Shown handler makes them visible again.
        Label14_0.Visible = False
        Label14_1.Visible = False
        Label14_2.Visible = False
        Label15_0.Visible = False
        Label15_1.Visible = False
        Label15_2.Visible = False
        Label15_3.Visible = False
        Label15_4.Visible = False
        Label15_5.Visible = False
        Label16.Visible = False
        Label17_0.Visible = False
        Label17_1.Visible = False
        Label17_2.Visible = False
        Label17_3.Visible = False
        ShowDialog()

    End Sub
    Private Sub frmNoteview_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The setting is stored as text. CBool turns "True" or "False" into a Boolean, and the
        ' default applies when no value is stored yet.
        DarkMode = CBool(GetSetting("TALNOREL_Diary.NP", "StartUp", "DarkMode", "False"))
        Dim dc As New LorraRia.DarkMode
        Call dc.ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)
        Call dc.DarkMode_DataGridView_Sub(DarkMode, DataGridView1, BaseMiddleColor, BaseMiddleColor2)

        Panel3.Visible = False
        ' This stays False until the timer has filled all seven days. Until then the paint, scroll
        ' and resize handlers skip their work.
        loadSw = False

        NoteView_RegistrySub("Get") 'Registory use

        ' Holds PicMaxKensu thumbnail slots for each of the seven days. For example, with 5 per
        ' day there are 35 slots, and day 2 starts at slot 10.
        ReDim PictureBox4(PicMaxKensu * 7 - 1)

        'movement textbox
        ReDim RtfCurrent(6)
        ReDim RtfOriginal(6)

        ' The loop below uses elements of RichTextBox2, Label1 and image5. These arrays start out
        ' as Nothing elements, so this call must come before that loop.
        Call controlArrayDefineSub() 'Control array definition sub

        fmNoteView = Me
        Me.BackColor = BaseMiddleColor2

        ToolStrip3.BackColor = BaseLightColor


        ' DataGridView does not expose DoubleBuffered publicly, so reflection sets the non-public
        ' instance property instead.
        GetType(DataGridView).GetProperty("DoubleBuffered", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(DataGridView1, True, Nothing)

        Label2.Text = ""


        currDate = cmdToday
        togetu = currDate.ToString("yyyy/MM")


        Label8_0.Text = ""
        Label8_1.Text = ""

        For wk1 As Integer = 0 To 6
            RichTextBox2(wk1).Clear()   'Rtf Clear on Detail
            RichTextBox2(wk1).ReadOnly = True
            RichTextBox2(wk1).TabStop = False
            Label1(wk1).Text = ""
            image5(wk1).Image = Nothing
        Next wk1

        Panel7.Parent = Me
        Panel7.Width = 440
        Panel7.Height = 440

        picPopupIndex = 999

        Label3.Text = ""
        Label4.Text = ""

        DateTimePicker1.Value = currDate

        Call toolTipTextSub()

        Call DataGridViewInitSub()

        Call splWeatherTextGetSub()

        TabControl1.TabPages(0).Text = "トピックス／本文(F1)"

        ' Adds tabs 1 to tab2PageSu-1. Each title comes from tabName at pageOrder minus 2, plus a
        ' function-key hint. For example, tabCount 1 gives "(F2)".
        For tabCount As Integer = 1 To tab2PageSu - 1
            TabControl1.TabPages.Add(tabName(CInt(pageOrder(tabCount)) - 2) + "(F" + CStr(tabCount + 1) + ")")
        Next tabCount

        For tabCount As Integer = 0 To tab2PageSu - 1
            TabControl1.TabPages(tabCount).BackColor = IIf(DarkMode, BaseMiddleColor, Color.White)
            TabControl1.TabPages(tabCount).Padding = New Padding(0, 0, 0, 0)
        Next tabCount

        ' A requested tab beyond the last page falls back to the first tab.
        TabControl1.SelectedIndex = IIf(cmdTab < tab2PageSu, cmdTab, 0)

        Panel3.Visible = True

        Call NoteViewNormalSizeSub()

        ' LargeIdx -1 means that no day panel is enlarged. InitialHeight records the normal panel
        ' height.
        InitialHeight = Panel1(0).Height
        LargeIdx = -1


    End Sub

    Private Sub frmNoteview_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        If loadSw Then
            Call gridDrawSub()
        End If
    End Sub

    Private Sub RichTextBox2_VScroll(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If loadSw Then
            Call gridDrawSub()
        End If

    End Sub

    Private Sub frmNoteview_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        If loadSw Then
            ' An enlarged panel has its height restored first, so the normal layout and the
            ' recaptured InitialHeight are based on unenlarged panels.
            If LargeIdx >= 0 Then
                Call NoteViewHeightResetSub()
            End If
            Call NoteViewNormalSizeSub()
            InitialHeight = Panel1(0).Height
        End If
    End Sub

    Private Sub frmNoteview_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown

        Label14_0.Visible = True
        Label14_1.Visible = True
        Label14_2.Visible = True
        Label15_0.Visible = True
        Label15_1.Visible = True
        Label15_2.Visible = True
        Label15_3.Visible = True
        Label15_4.Visible = True
        Label15_5.Visible = True
        Label16.Visible = True
        Label17_0.Visible = True
        Label17_1.Visible = True
        Label17_2.Visible = True
        Label17_3.Visible = True
        ' With this flag set, the last timer tick also runs Disp31Sub.
        Disp31Sw = True
        Call StartDateCompSub()

        Call Disp7Sub()

        DateTimePicker1.Select()
    End Sub

    Private Sub frmNoteview_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
        Dim key As RegistryKey
        Dim wFrm As Form

        NoteView_RegistrySub("Save")     'Registory save

        ' This key is where VB's SaveSetting stores the NoteView section. Passing True opens it
        ' for writing, and the result is Nothing if the key does not exist.
        key =
         Registry.CurrentUser.OpenSubKey("Software\VB and VBA Program Settings\TALNOREL_Diary.NP\NoteView",
                                         True)
        If key IsNot Nothing Then
            ' Passing False makes a missing value a no-op instead of an exception.
            key.DeleteValue("noteViewToolTip", False)
            key.DeleteValue("noteViewFont", False)
            key.DeleteValue("noteViewText", False)

            key.Close()
        End If

        ' Exit For ends the enumeration of OpenForms right after a form is closed, so the loop
        ' never continues over a collection that has just changed.
        For Each wFrm In Application.OpenForms()
            If wFrm.Name = "frmHelp" Then
                wFrm.Close()
                Exit For
            End If
        Next


        'Form destruction
        fmNoteView.Dispose()

    End Sub


    Public Sub StartDateCompSub()

        ' Weekday with Sunday as the first day returns 1 to 7. Mode 0 steps back to Sunday: a
        ' Wednesday (4) moves back 3 days.
        If noteViewYobi = 0 Then
            startDate = currDate.AddDays(-(Weekday(currDate, FirstDayOfWeek.Sunday) - 1)).ToString("yyyy/MM/dd")
        Else
            ' In Monday mode a Wednesday (4) moves back 4-2=2 days to Monday. A Sunday (1) is
            ' below vbMonday, so it moves back 6 days to the previous Monday.
            If Weekday(currDate, FirstDayOfWeek.Sunday) >= vbMonday Then
                startDate = currDate.AddDays(-(Weekday(currDate, FirstDayOfWeek.Sunday) - vbMonday)).ToString(
                    "yyyy/MM/dd")
            Else
                startDate = currDate.AddDays(-6).ToString("yyyy/MM/dd")

            End If
        End If

    End Sub

    Public Sub Disp7Sub()

        Label8_0.Text = CDate(startDate).ToString("yyyy/M")
        ' This label shows the month of the last shown day, so a week that crosses a month shows
        ' both months.
        Label8_1.Text = CDate(startDate).AddDays(6).ToString("yyyy/M")

        ' idx is shared with Timer1_Tick. Day 0 is drawn now and the timer draws the rest every
        ' 100 ms.
        idx = 0
        Call Disp7EngineSub(idx)

        Timer1.Interval = 100
        Timer1.Start()
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' Ticks 1 to 6 draw days 1 to 6. The seventh tick (idx 7) stops the timer, finishes the
        ' display and sets loadSw.
        idx += 1
        If idx <= 6 Then
            Call Disp7EngineSub(idx)
        Else
            Timer1.Stop()
            If Disp31Sw Then
                Call Disp31Sub()
            End If
            Label12.Invalidate()
            Label13.Invalidate()
            Label14.Invalidate()
            Me.Invalidate()
            loadSw = True
        End If

    End Sub

    Private Sub Disp7EngineSub(ii As Integer)
        Dim wDate As String
        Dim wRC As LorraRia.RokuyoClass
        Dim weather As LorraRia.Weather

        ' The slot index is the offset from the week's first day, so slot ii always shows
        ' startDate plus ii days.
        wDate = CDate(startDate).AddDays(ii).ToString("yyyy/MM/dd")

        Call DiaryReadAndDispSub(wDate, RichTextBox2(ii), TabControl1.SelectedIndex, noteViewCrLf, ii)

        ' The text has the form "M/d（ddd）", and the day name follows the current culture.
        Label1(ii).Text = (CDate(wDate)).ToString("M/d") & "（" & (CDate(wDate)).ToString("ddd") &
                          "）"


        ' The cases match Japanese abbreviated day names. When the culture gives other text, every
        ' day takes the Case Else colour.
        Select Case (CDate(wDate)).ToString("ddd")
            Case "日"
                Label1(ii).ForeColor = Color.Red
            Case "土"
                Label1(ii).ForeColor = IIf(DarkMode, Color.Aqua, Color.Blue)
            Case Else
                Label1(ii).ForeColor = IIf(DarkMode, Color.White, Color.Black)

        End Select


        wRC = New LorraRia.RokuyoClass(wDate)

        ' IIf evaluates both branches, so RokuyoStringPro is read even when rokuyoFlag is False.
        ' Only the displayed text depends on the flag.
        Label1(ii).Text = Label1(ii).Text & "　" & IIf(rokuyoFlag, wRC.RokuyoStringPro, "")

        ' Clearing the image first means a day with no weather mark does not keep the image from
        ' an earlier week.
        image5(ii).Image = Nothing
        weather = New LorraRia.Weather(WeatherFile, splWeatherImageFolder)
        weather.weatherDataRead(wDate)
        If weather.WeatherMarkPro IsNot Nothing Then
            image5(ii).Image = weather.WeatherMarkPro
        End If


        ' The thumbnails for day ii use the PictureBox4 slots that start at ii times picMaxKensu.
        Call ThumbsDisplaySub(wDate, PicBase(ii), ii * picMaxKensu, PictureBox4, ToolTip1, noteViewThumb)

        Call FileLinkDisplaySub(wDate, ii, PictureBox2)

        Call VideoLinkDisplaySub(wDate, ii, PictureBox5)

    End Sub

#Region "variable definition"
#End Region

    Private LinkPath() As String = New String(2) {}

    ''' <summary>
    ''' Each control array has indexes 0 to 6, one element per day slot of the week.
    ''' </summary>
    Dim Panel1(6) As Panel, RichTextBox2(6) As RichTextBox
    ''' <summary>
    ''' The &amp; type character makes this a Long. A value of -1 means that no panel is enlarged.
    ''' </summary>
    Dim LargeIdx&   'Enlarged Idx
    Dim Label1(6) As Label, Label6(6) As Label, Label7(6) As Label
    Dim image5(6) As PictureBox
    Dim PicBase(6) As Panel

    Dim PictureBox2(6) As PictureBox 'File link
    Dim PictureBox5(6) As PictureBox 'Video link
    Dim PictureBox9(6) As PictureBox

    Dim SelIdx As Integer = 0

    Private xIdx As Integer = 0
    Private yIdx As Integer = 0

End Class
End Namespace
