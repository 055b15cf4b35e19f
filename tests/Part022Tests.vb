' Tests of the health viewer (part 022), opened from the diary's View menu on a day the test sets, over
' health files the test writes as the viewer reads them: root\HealthFolder\yyyyMMdd.dat, Shift_JIS text
' DES-encrypted with the key the viewer sets.
Imports System.Globalization
Imports System.Reflection
Imports System.Security.Cryptography
Imports System.Text
Imports TormeVex.NX

Public Class Part022Tests
    Implements IDisposable

    ''' <summary>
    ''' Each test instance gets its own folder under the temp path, and Dispose deletes it. The
    ''' trailing separator lets later code build paths by plain concatenation, as in Root &amp;
    ''' "HealthFolder" or Root &amp; "202405".
    ''' </summary>
    Private ReadOnly Root As String = Path.Combine(Path.GetTempPath(), "p022_" & Guid.NewGuid.ToString("N")) & Path.DirectorySeparatorChar
    ''' <summary>
    ''' The diary is set to this Wednesday before the viewer opens. Its week therefore holds the
    ''' Monday record, an empty Tuesday and this day's record.
    ''' </summary>
    Private Shared ReadOnly Day As New Date(2024, 5, 15)

    ''' <summary>
    ''' Points the diary's start-up PATH at Root so the viewer reads Root\HealthFolder. It clears
    ''' the viewer's saved choices, defines item 1, then writes two records.
    ''' </summary>
    Public Sub New()
        SaveSetting("TALNOREL_Diary.NP", "StartUp", "PATH", Root)
        ' The viewer keeps its choices on close; each test starts from none.
        Try
            ' DeleteSetting throws ArgumentException when the section does not exist yet, which is
            ' expected on a first run, so that case is ignored.
            DeleteSetting("TALNOREL_Diary.NP", "health")
        Catch ex As ArgumentException
        End Try
        ' Item 1's name, label and flag. The first test's steps radio shows "【 歩数 】" and "1日の歩数"
        ' from here.
        SaveSetting("TALNOREL_Diary.NP", "health", "healthName1", "歩数/1日の歩数/True")
        ' Five numbers for item 1. Once steps are chosen, the graph's top label reads 12,000,
        ' which matches the second number here.
        SaveSetting("TALNOREL_Diary.NP", "health", "healthData1", "0/12000/6000/10000/255")
        ' Monday 5/13 and Wednesday 5/15; nothing on Tuesday 5/14.
        Record("2024/05/13,07:00,120,80,60,65.0,22.0,36.5,8000,,,12:00,118,78,21:00,115,75", "降圧剤" & vbTab & "胃薬" & vbTab & vbTab & vbTab, "よく眠れた" & vbTab & "散歩")
        ' Fields run: date, morning time/upper/lower, pulse, weight, body fat, temperature, steps,
        ' two blanks, then noon and night time/upper/lower. This day has no drugs or condition, so
        ' those list columns stay empty.
        Record("2024/05/15,07:10,130,90,72,67.0,24.5,36.8,5000,,,12:30,125,82,21:30,112,75")
    End Sub

    ''' <summary>
    ''' The recursive delete also removes the .rtf and .csv files that some tests add under Root.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(Root, True)
    End Sub

    ' ---- Helpers ----

    ''' <summary>Writes a day's file: the record (17 fields), the drugs (tab-separated) and the condition.</summary>
    Private Sub Record(rec As String, Optional drugs As String = "", Optional condition As String = "")
        ' Every record goes to Root\HealthFolder, created on first use.
        Dim dir As String = Root & "HealthFolder"
        Directory.CreateDirectory(dir)
        ' Key and IV: the key's UTF-8 bytes folded into 8 by XOR.
        Dim k(7) As Byte, key As Byte() = Encoding.UTF8.GetBytes("YOUR_HEALTH_CRYPT_KEY")
        ' Each key byte i is XORed into slot i Mod 8, so byte 8 folds onto byte 0 and byte 9 onto
        ' byte 1. The same eight bytes then serve as both Key and IV.
        For i = 0 To key.Length - 1 : k(i Mod 8) = k(i Mod 8) Xor key(i) : Next
        Dim text As String = "%%%===01" & vbCrLf & rec & vbCrLf & "%%%===03" & vbCrLf & drugs & vbCrLf & "%%%===05" & vbCrLf & condition & vbCrLf
        Dim bytes As Byte() = Encoding.GetEncoding("shift_jis").GetBytes(text)
        ' The name comes from the record's first field, so "2024/05/13" becomes 20240513.dat. The
        ' Using block disposes the CryptoStream first, writing its final padded block before the
        ' file closes.
        Using des As New DESCryptoServiceProvider With {.Key = k, .IV = k},
              fs As FileStream = File.Create(Path.Combine(dir, CDate(rec.Split(","c)(0)).ToString("yyyyMMdd") & ".dat")),
              cs As New CryptoStream(fs, des.CreateEncryptor(), CryptoStreamMode.Write)
            cs.Write(bytes, 0, bytes.Length)
        End Using
    End Sub

    ''' <summary>Opens the viewer from the diary's View menu on Day, runs act on it, then closes it.</summary>
    Private Shared Sub OpenFromDiary(act As Action(Of frmMain))
        ' A real diary window drives the viewer, so the viewer opens through the same menu path
        ' and picks up the diary's date.
        Dim diary As New TRZR_Diary.NX.Form1
        diary.Show()
        ' The picker's date is the day the viewer opens on.
        CType(diary.Controls.Find("DateTimePicker1", True)(0), DateTimePicker).Value = Day
        Dim err As Exception = Nothing
        ' The handler fires when a frmMain is shown. The viewer is closed in Finally whether act
        ' passes or fails, so it never outlives the diary.
        OnShown(Of frmMain)(Sub(f)
                                Try
                                    act(f)
                                Catch ex As Exception
                                    ' The failure is kept rather than thrown inside the viewer's
                                    ' event. It is rethrown at the end with the same message and
                                    ' the original as inner exception.
                                    err = ex
                                Finally
                                    f.Close()
                                End Try
                            End Sub)
        ' Opening goes through View > HealthViewMenuItem, the path a user takes.
        CType(diary.MainMenuStrip.Items("ViewMenuItem"), ToolStripMenuItem).DropDownItems("HealthViewMenuItem").PerformClick()
        diary.Close()
        If err IsNot Nothing Then Throw New Exception(err.Message, err)
    End Sub

    ''' <summary>Opens a dialog of type T from the viewer's tool strip and runs act on it.</summary>
    Private Shared Sub FromToolStrip(Of T As Form)(f As Form, item As String, act As Action(Of T))
        Dim err As Exception = Nothing
        OnShown(Of T)(Sub(d)
                          Try
                              act(d)
                          Catch ex As Exception
                              err = ex
                              d.Close()
                          End Try
                      End Sub)
        ClickItem(f, item)
        If err IsNot Nothing Then Throw New Exception(err.Message, err)
    End Sub

    ''' <summary>
    ''' Find searches all descendants and takes the first match. A missing name throws on index 0.
    ''' </summary>
    Private Shared Function Ctl(Of T As Control)(f As Control, name As String) As T
        Return CType(f.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>Calls one of the form's own methods as its event would.</summary>
    Private Shared Function Raise(f As Object, method As String, ParamArray args As Object()) As Object
        ' Only non-public instance methods are found, such as event handlers and ProcessDialogKey.
        ' A missing name leaves GetMethod returning Nothing, so Invoke then throws.
        Return f.GetType().GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, args)
    End Function

    ''' <summary>The list's row r as text: date, then the shown columns.</summary>
    Private Shared Function Row(f As frmMain, r As Integer) As String
        Dim g = Ctl(Of DataGridView)(f, "DataGridView1")
        ' Hidden columns are skipped, so the text follows whichever columns the chosen item shows.
        ' CStr of an empty cell gives "", so a day without a record reads "24/05/14|||||".
        Return String.Join("|", g.Rows(r).Cells.Cast(Of DataGridViewCell).Where(Function(c) c.OwningColumn.Visible).Select(Function(c) CStr(c.Value)))
    End Function

    ''' <summary>Answers Mono's open save dialog with a file name.</summary>
    Private Shared Sub SaveAs(file As String)
        ' The handler waits for the next form whose type is named DialogForm. SaveAs must
        ' therefore be called before the click that opens the dialog.
        OnShown(Of Form)(Sub(d)
                             ' Mono's dialog form keeps its FileDialog in a private field "owner".
                             ' The file name box and the save button are reached through that
                             ' FileDialog's private fields.
                             Dim owner As Object = d.GetType().GetField("owner", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(d)
                             Dim field = Function(n As String) GetType(FileDialog).GetField(n, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(owner)
                             CType(field("fileNameComboBox"), ComboBox).Text = file
                             CType(field("openSaveButton"), Button).PerformClick()
                         End Sub, Function(d) d.GetType().Name = "DialogForm")
    End Sub

    ' ---- Jobs ----

    <Fact>
    Public Sub GraphAndList_OfEachItem_UpToTheDiarysDay()
        ' Row 0 is the diary's day and rows step back one day each. Morning pressure is the
        ' default item, with 190 as the graph's top label. Each radio swaps the list's columns,
        ' and steps show with a thousands separator.
        OpenFromDiary(
            Sub(f)
                ' The graph's paint dates the labels.
                f.Panel1.Refresh()
                ' DateLbl(29), the last label, carries Day once painted.
                Assert.Equal("2024/05/15", f.DateLbl(29).Tag)
                Assert.Equal("24/05/15|07:10|130|90||", Row(f, 0))
                Assert.Equal("24/05/14|||||", Row(f, 1))
                Assert.Equal("24/05/13|07:00|120|80|降圧剤、胃薬|よく眠れた散歩", Row(f, 2))
                Assert.Equal({"【 朝の血圧 】", "190"}, {f.Label6.Text, f.Label1_0.Text})
                For Each c In {(f.Radio1_9, "24/05/15|12:30|125|82||"), (f.Radio1_10, "24/05/15|21:30|112|75||"), (f.Radio1_1, "24/05/15|72||"),
                               (f.Radio1_2, "24/05/15|36.8||"), (f.Radio1_3, "24/05/15|67.0||"), (f.Radio1_4, "24/05/15|24.5||"), (f.Radio1_6, "24/05/15|5,000||")}
                    c.Item1.Checked = True
                    Assert.Equal(c.Item2, Row(f, 0))
                Next
                f.Panel1.Refresh()
                Assert.Equal({"【 歩数 】", "1日の歩数", "12,000"}, {f.Label6.Text, f.Label102.Text, f.Label1_0.Text})
            End Sub)
    End Sub

    ''' <summary>
    ''' Radio2_1 lists weeks starting Monday. A mean divides by days with a record, not by seven:
    ''' morning upper (120+130)/2 = 125, lower (80+90)/2 = 85, and weight (65.0+67.0)/2 = 66.0.
    ''' </summary>
    <Fact>
    Public Sub WeeklyMean_LeavesOutDaysWithoutARecord()
        OpenFromDiary(
            Sub(f)
                f.Radio2_1.Checked = True
                Assert.Equal("～24/05/13||125|85|降圧剤、胃薬|よく眠れた散歩", Row(f, 0))
                ' The week before has no records, so every column is blank.
                Assert.Equal("～24/05/06|||||", Row(f, 1))
                f.Radio1_3.Checked = True
                Assert.Equal("～24/05/13|66.0|降圧剤、胃薬|よく眠れた散歩", Row(f, 0))
            End Sub)
        ' On close the viewer saves the weekly choice as Option2 = "1".
        Assert.Equal("1", GetSetting("TALNOREL_Diary.NP", "health", "Option2"))
    End Sub

    <Fact>
    Public Sub Bmi_FromTheHeightEntered_IsKept()
        OpenFromDiary(
            Sub(f)
                ' BMI needs a height, so the height box appears and the row stays empty until one
                ' is given.
                f.Radio1_5.Checked = True
                Assert.True(f.GroupBox5.Visible)
                Assert.Equal("24/05/15|||", Row(f, 0))
                f.Text1.Text = "170"
                ' The button recomputes 67 / 1.70² = 67 / 2.89 ≈ 23.18, shown to one decimal as
                ' 23.2.
                Ctl(Of Button)(f, "SinchoBtn").PerformClick()
                ' 67 kg at 1.70 m.
                Assert.Equal("24/05/15|23.2||", Row(f, 0))
            End Sub)
        ' The viewer keeps the height as typed and saves the BMI radio as Option 5.
        Assert.Equal({"170", "5"}, {GetSetting("TALNOREL_Diary.NP", "health", "Sincho"), GetSetting("TALNOREL_Diary.NP", "health", "Option")})
    End Sub

    <Fact>
    Public Sub SafeBand_ShadesTheGraph_AndMarksValuesOutsideIt()
        OpenFromDiary(
            Sub(f)
                ' Column 2 is morning upper and column 3 morning lower.
                Dim g = Ctl(Of DataGridView)(f, "DataGridView1")
                ' Lower pressure 90 is above the safe 85; upper 130 is at the safe 130.
                Assert.Equal({Color.Red, Color.Black}, {g(3, 0).Style.ForeColor, g(2, 0).Style.ForeColor})
                Dim shade = Function()
                                Using bmp As New Bitmap(f.Panel1.Width, f.Panel1.Height)
                                    f.Panel1.DrawToBitmap(bmp, New Rectangle(Point.Empty, bmp.Size))
                                    ' Pressure 110 on 5/14, a day without a record, clear of grid lines.
                                    Return bmp.GetPixel(f.DateLbl(28).Left + 5, 16 + CInt(400 * (190 - 110) / 150))
                                End Using
                            End Function
                Dim banded As Color = shade()
                ' Unchecking CheckBox2 drops the shaded band, so the same pixel must change
                ' colour.
                f.CheckBox2.Checked = False
                Assert.NotEqual(banded, shade())
            End Sub)
    End Sub

    <Fact>
    Public Sub DateLabel_OpensTheDaysPopup_AndClosesItAgain()
        For Each d In {"20240514", "20240515"}
            ' The popup reads diary text from Root\yyyyMM\yyyyMMdd.rtf, so both days get a file.
            Directory.CreateDirectory(Root & "202405")
            File.WriteAllText(Path.Combine(Root & "202405", d & ".rtf"), "{\rtf1\ansi Diary of " & d & "\par }")
        Next
        OpenFromDiary(
            Sub(f)
                f.Panel1.Refresh()
                ' A single left click at point (2, 2).
                Dim click As New MouseEventArgs(MouseButtons.Left, 1, 2, 2, 0)
                ' Clicking Day's label opens a FrmPopup owned by the viewer and marks index 29.
                ' The viewer's tool strip is disabled while the popup is open.
                Raise(f, "DateLbl_MouseClick", f.DateLbl(29), click)
                Dim popup = Application.OpenForms.OfType(Of LordaDor.NX.FrmPopup).Single()
                Assert.Same(f, popup.Owner)
                Assert.Equal({29, 0}, {f.DateIdx, If(Ctl(Of ToolStrip)(f, "ToolStrip1").Enabled, 1, 0)})
                ' The popup's tool strip shows only once it has loaded. Messages are pumped for up
                ' to five seconds before the checks.
                Dim limit As Date = Now.AddSeconds(5)
                Do Until Ctl(Of ToolStrip)(popup, "ToolStrip1").Visible OrElse Now > limit
                    Application.DoEvents()
                Loop
                Dim shown = Function() popup.PopupDate.ToString("yyyy/MM/dd ") & Ctl(Of RichTextBox)(popup, "RichTextBox1").Text.Trim()
                Assert.Equal("2024/05/15 Diary of 20240515", shown())
                ' The popup's back button steps the viewer's date label with it.
                ClickItem(popup, "tsBack")
                Assert.Equal("2024/05/14 Diary of 20240514", shown())
                ' The selected label moves to index 28 and turns black.
                Assert.Equal({28, Color.Black.ToArgb()}, {f.DateIdx, f.DateLbl(28).BackColor.ToArgb()})
                ' Clicking the selected label again closes the popup, resets DateIdx to -1 and
                ' enables the tool strip.
                Raise(f, "DateLbl_MouseClick", f.DateLbl(28), click)
                Assert.Empty(Application.OpenForms.OfType(Of LordaDor.NX.FrmPopup))
                Assert.Equal({-1, 1}, {f.DateIdx, If(Ctl(Of ToolStrip)(f, "ToolStrip1").Enabled, 1, 0)})
            End Sub)
    End Sub

    <Fact>
    Public Sub Export_WritesTheRangeAsShiftJisCsv()
        ' The range 5/10–5/15 holds two records, so the label reports two days. The file holds a
        ' header plus two lines. Noon and night pressure come before pulse, unlike the stored
        ' order, and drugs and condition appear as in the list.
        Dim csv As String = Root & "out.csv"
        OpenFromDiary(
            Sub(f)
                FromToolStrip(Of frmExport)(f, "tsExport",
                    Sub(x)
                        Ctl(Of DateTimePicker)(x, "DateTimePicker1").Value = Day.AddDays(-5)
                        Ctl(Of DateTimePicker)(x, "DateTimePicker2").Value = Day
                        ' The save dialog is answered before tsStart, the click that opens it.
                        SaveAs(csv)
                        ClickItem(x, "tsStart")
                        Assert.Equal("2日分を出力しました", Ctl(Of Label)(x, "Label2").Text)
                        x.Close()
                    End Sub)
            End Sub)
        Dim lines As String() = File.ReadAllLines(csv, Encoding.GetEncoding("shift_jis"))
        Assert.Equal(3, lines.Length)
        Assert.Equal("日付,朝の測定時刻,朝の最大血圧,朝の最小血圧,昼の測定時刻,昼の最大血圧,昼の最小血圧,夜の測定時刻,夜の最大血圧,夜の最小血圧,脈拍数,体重,体脂肪率,体温,歩数,,,服用薬,体調・生活状況", lines(0))
        Assert.Equal("2024/05/13,07:00,120,80,12:00,118,78,21:00,115,75,60,65.0,22.0,36.5,8000,,,降圧剤、胃薬,よく眠れた散歩", lines(1))
    End Sub

    <Fact>
    Public Sub Ranking_OfNightPressure_ClickedDateOpensThatGraph()
        ' The culture is restored in Finally so later tests keep their own.
        Dim culture = Threading.Thread.CurrentThread.CurrentCulture
        ' The ranking lists dates as yy/MM/dd and reads them back as a Japanese system does.
        Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("ja-JP")
        Try
            ' The 5/1 night lower pressure of 77 tops the ranking.
            Record("2024/05/01,07:00,120,80,,,,,,,,12:00,118,78,21:00,115,77")
            OpenFromDiary(
                Sub(f)
                    FromToolStrip(Of frmRanking)(f, "tsRank",
                        Sub(r)
                            Ctl(Of DateTimePicker)(r, "DateTimePicker1").Value = New Date(2024, 4, 1)
                            Ctl(Of DateTimePicker)(r, "DateTimePicker2").Value = Day
                            ' Index 6 ranks night pressure. Ties share a row, so 75 lists both
                            ' 5/13 and 5/15.
                            Ctl(Of ComboBox)(r, "ComboBox1").SelectedIndex = 6
                            ClickItem(r, "tsRun")
                            Dim g = Ctl(Of DataGridView)(r, "DataGridView1")
                            Assert.Equal({"77", "24/05/01", "75", "24/05/13", "24/05/15"}, {g(1, 0).Value, g(2, 0).Value, g(1, 1).Value, g(2, 1).Value, g(3, 1).Value})
                            ' Clicking a date cell makes the viewer show that item, night pressure
                            ' on Radio1_10, with the list starting on that date.
                            g.CurrentCell = g(2, 0)
                            Raise(r, "DataGridView1_Click", g, EventArgs.Empty)
                        End Sub)
                    Assert.True(f.Radio1_10.Checked)
                    Assert.Equal("24/05/01|21:00|115|77||", Row(f, 0))
                End Sub)
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
    End Sub

    <Fact>
    Public Sub GraphRanges_AreSaved_AndTheGraphRescaled()
        OpenFromDiary(
            Sub(f)
                FromToolStrip(Of frmGraphCondition)(f, "tsGraph",
                    Sub(d)
                        ' 170 becomes the graph's top label and the saved GraphBloodMax.
                        Ctl(Of ComboBox)(d, "ComboBox12").SelectedItem = "170"
                        ' A maximum picked equal to its minimum, or a minimum equal to its maximum, moves one place in lists that step by 1.
                        Ctl(Of ComboBox)(d, "ComboBox31").SelectedItem = "37"
                        Ctl(Of ComboBox)(d, "ComboBox32").SelectedItem = "37"
                        Ctl(Of ComboBox)(d, "ComboBox33").SelectedItem = "37"
                        Ctl(Of ComboBox)(d, "ComboBox52").SelectedItem = "11"
                        ' A minimum above its maximum is saved one step below it: 15 over a
                        ' maximum of 11 becomes 10.
                        Ctl(Of ComboBox)(d, "ComboBox51").SelectedItem = "15"
                        Ctl(Of ComboBox)(d, "ComboBox61").SelectedItem = "20"
                        Ctl(Of ComboBox)(d, "ComboBox62").SelectedItem = "20"
                        ClickItem(d, "tsSave")
                        ' Saving hides the dialog, so FromToolStrip returns without act closing
                        ' it.
                        Assert.False(d.Visible)
                    End Sub)
                f.Panel1.Refresh()
                Assert.Equal({"170", "144"}, {f.Label1_0.Text, f.Label1_1.Text})
            End Sub)
        Assert.Equal("170", GetSetting("TALNOREL_Diary.NP", "health", "GraphBloodMax"))
        Assert.Equal({"37", "38", "36", "37", "10", "11", "20", "21"}, {"GraphTaionMin", "GraphTaionMax", "GraphTaionSafeMin", "GraphTaionSafeMax", "GraphTaisiboMin", "GraphTaisiboMax", "GraphBMIMin", "GraphBMIMax"}.Select(Function(n) GetSetting("TALNOREL_Diary.NP", "health", n)))
    End Sub

    <Fact>
    Public Sub Print_HandsTheWindowToThePrintWindow()
        Assert.True(PrintsAPdf(Sub() OpenFromDiary(
            Sub(f)
                FromToolStrip(Of TALNOREL_PhotoPrint.NX.frmSinglePrint)(f, "tsPrint",
                    Sub(p)
                        ' The print window receives the viewer's image at the viewer's own size.
                        Assert.Equal(f.Size, p.cmdImageDataPro.Size)
                        Ctl(Of Button)(p, "btnPrint").PerformClick()
                    End Sub)
            End Sub)))
    End Sub

    ' ---- Rules ----

    <Fact>
    Public Sub Keys_MoveAWeekOrAMonth_HomeGoesToToday()
        OpenFromDiary(
            Sub(f)
                ' Left moves back a week, 15 to 8. Up moves forward a month, 5/8 to 6/8. Home
                ' jumps to today.
                Raise(f, "ProcessDialogKey", Keys.Left)
                Assert.StartsWith("24/05/08|", Row(f, 0))
                Raise(f, "ProcessDialogKey", Keys.Up)
                Assert.StartsWith("24/06/08|", Row(f, 0))
                Raise(f, "ProcessDialogKey", Keys.Home)
                Assert.StartsWith(Today.ToString("yy/MM/dd") & "|", Row(f, 0))
            End Sub)
    End Sub

    <Fact>
    Public Sub Ranking_TiesShareARank_EightDatesThenACount()
        ' Ten April days all have pulse 66, which ties with none of 5/13's 60 or 5/15's 72.
        For d = 1 To 10
            Record(String.Format("2024/04/{0:00},,,,66,,,,,,,,,,,,", d))
        Next
        OpenFromDiary(
            Sub(f)
                FromToolStrip(Of frmRanking)(f, "tsRank",
                    Sub(r)
                        Ctl(Of DateTimePicker)(r, "DateTimePicker1").Value = New Date(2024, 4, 1)
                        Ctl(Of DateTimePicker)(r, "DateTimePicker2").Value = Day
                        ' Index 7 ranks pulse. RadioButton1 puts 60 first and 72 last.
                        Ctl(Of ComboBox)(r, "ComboBox1").SelectedIndex = 7
                        Ctl(Of RadioButton)(r, "RadioButton1").Checked = True
                        ClickItem(r, "tsRun")
                        Dim g = Ctl(Of DataGridView)(r, "DataGridView1")
                        ' A tied row lists eight dates in columns 2–9, ending 24/04/08. Column 10
                        ' counts the remaining two days.
                        Assert.Equal({"60", "66", "他に2日", "72"}, {g(1, 0).Value, g(1, 1).Value, g(10, 1).Value, g(1, 2).Value})
                        Assert.Equal("24/04/08", g(9, 1).Value)
                        r.Close()
                    End Sub)
            End Sub)
    End Sub

    <Fact>
    Public Sub Export_OfARangeWithoutRecords_WritesNoFile()
        Dim csv As String = Root & "none.csv"
        OpenFromDiary(
            Sub(f)
                FromToolStrip(Of frmExport)(f, "tsExport",
                    Sub(x)
                        ' The dialog's own range holds no records, so nothing is written and the
                        ' chosen file never appears.
                        SaveAs(csv)
                        ClickItem(x, "tsStart")
                        Assert.Equal("データは存在しません", Ctl(Of Label)(x, "Label2").Text)
                        x.Close()
                    End Sub)
            End Sub)
        Assert.False(File.Exists(csv))
    End Sub

    <Fact>
    Public Sub WithoutHealthRecords_TellsSoAndCloses()
        ' Removing HealthFolder leaves the viewer with no records to show.
        Directory.Delete(Root & "HealthFolder", True)
        Dim told As String = Nothing
        ' The message box is Mono's own form.
        OnShown(Of Form)(Sub(m)
                             told = m.Text
                             m.Close()
                         End Sub, Function(m) m.GetType().Namespace = "System.Windows.Forms")
        Dim diary As New TRZR_Diary.NX.Form1
        diary.Show()
        CType(diary.MainMenuStrip.Items("ViewMenuItem"), ToolStripMenuItem).DropDownItems("HealthViewMenuItem").PerformClick()
        diary.Close()
        Assert.Equal("徒然Diary.NX", told)
        ' The viewer closes itself after the message, so no frmMain remains open.
        Assert.Empty(Application.OpenForms.OfType(Of frmMain))
    End Sub

End Class
