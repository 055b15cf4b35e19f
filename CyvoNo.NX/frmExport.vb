' Exports the weather diary records for a chosen date range to a Shift_JIS CSV file and lets the
' user open the result. The constructor loads settings, runs shared form setup and shows the form
' modally, so New returns only after the dialog closes. Start asks for a destination, then
' ExportEngineSub reads one fixed-length record per day from the weather file, turns its codes
' into text, and buffers each CSV row in a hidden RichTextBox. The header and rows are written
' only when at least one day was found, and only then is the editor button enabled, because
' EditorGoSub opens the file at fileName.
Option Explicit

Imports System.IO
Imports System.Text
Imports System.Windows.Forms
Imports LorraRia
Imports CyvoNo.NX.Module1
Imports CyvoNo.NX.Md気象状況
Namespace CyvoNo.NX
Public Class frmExport
    ''' <summary>
    ''' Destination chosen in the save dialog; empty until the first export, and read by EditorGoSub
    ''' to open the output.
    ''' </summary>
    Private fileName As String
    ''' <summary>
    ''' Set True only after the file was written without an exception; cleared before each write
    ''' attempt.
    ''' </summary>
    Private resultSw As Boolean
    ''' <summary>
    ''' Never shown; it only gathers CSV rows so the header can be written ahead of them once the
    ''' row count is known.
    ''' </summary>
    Private RichtextBox1 As New RichTextBox
    Public Sub New()

        ' この呼び出しはデザイナーで必要です。
        Call InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        '----レジストリの取得
        RegistryGetSub()
        Dim frm As Form = Me
        CommonSub(frm)
        DataImportsub()
        ' ShowDialog blocks here, so the caller's New returns only after the form is closed.
        Me.ShowDialog()
    End Sub

    Private Sub frmExportLoad(eventSender As Object, eventArgs As EventArgs) Handles MyBase.Load
        'ダークモード
        Dim dmode As DarkMode
        ' The dark-mode flag is read from the saved settings on each load, defaulting to "False".
        DarkMode = GetSetting("TALNOREL_Diary.NP", "StartUp", "DarkMode", "False")
        dmode = New DarkMode()
        Call dmode.ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)
        ' Records this instance in the shared fmExport variable.
        fmExport = Me
        ' Both ends start at today, giving a one-day range; no file exists yet, so the editor
        ' button stays off.
        DateTimePicker1.Value = Today
        DateTimePicker2.Value = Today
        fileName = ""
        EditorBtn.Enabled = False

    End Sub

    Public Sub frmExport_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint

        Dim Gra As New Gradation
        Gra.ControlGradation(Me, e.Graphics, BaseMiddleColor, SystemColors.Control, SystemColors.Control, 1)

    End Sub

    Private Sub frmExport_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
    End Sub

    ''' <summary>
    ''' Keeps start no later than end: moving the start past the end drags the end along, and the
    ''' end's handler then finds the range valid and stops.
    ''' </summary>
    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1.ValueChanged
        If DateTimePicker1.Value > DateTimePicker2.Value Then
            DateTimePicker2.Value = DateTimePicker1.Value
        End If

    End Sub

    ''' <summary>
    ''' Mirror of the start handler: moving the end before the start pulls the start back.
    ''' </summary>
    Private Sub DateTimePicker2_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker2.ValueChanged
        If DateTimePicker1.Value > DateTimePicker2.Value Then
            DateTimePicker1.Value = DateTimePicker2.Value
        End If
    End Sub

    Private Sub CloseBtn_Click(sender As Object, e As EventArgs) Handles CloseBtn.Click
        Me.Close()
    End Sub

    Private Sub EditorBtn_Click(sender As Object, e As EventArgs) Handles EditorBtn.Click
        EditorGoSub()
    End Sub

    Private Sub StartBtn_Click(sender As Object, e As EventArgs) Handles StartBtn.Click
        ' Lets pending UI messages run before the modal save dialog opens.
        Application.DoEvents()
        ExportGoSub()

    End Sub
    Private Sub ExportGoSub()
        EditorBtn.Enabled = False
        Using sfileDialog As New SaveFileDialog

            sfileDialog.CheckFileExists = True
            sfileDialog.FileName = "新しいファイル.csv"
            sfileDialog.InitialDirectory = System.IO.Path.GetPathRoot(Application.StartupPath)
            sfileDialog.Filter =
                        "すべてのファイル (*.*)|*.*|" & "テキストファイル (*.csv)|*.csv"
            sfileDialog.FilterIndex = 2
            sfileDialog.Title = "出力先ファイルを選択して下さい"
            sfileDialog.RestoreDirectory = True
            sfileDialog.AddExtension = True
            sfileDialog.OverwritePrompt = True
            ' This later setting overrides the earlier True, so a new file name is accepted;
            ' OverwritePrompt asks before replacing an existing one.
            sfileDialog.CheckFileExists = False
            sfileDialog.CheckPathExists = True

            If sfileDialog.ShowDialog() = DialogResult.OK Then

                fileName = sfileDialog.FileName
                ' The wait cursor covers the whole synchronous read and write. On Cancel the
                ' previous fileName stays, but the editor button was already disabled above.
                Cursor.Current = Cursors.WaitCursor
                ExportEngineSub()

                Cursor.Current = Cursors.Default


            End If
        End Using

    End Sub
    Private Sub EditorGoSub()
        Try
            ' Only an existing file is opened, through its shell association; any failure to start
            ' a program shows an error instead of throwing.
            If System.IO.File.Exists(fileName) Then
                System.Diagnostics.Process.Start(fileName)
            End If
        Catch ex As Exception
            MsgBox("エデイタを起動できませんでした", MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxSetForeground, "徒然Diary.NX")
        End Try
    End Sub


    ''' <summary>
    ''' Builds one CSV row per day that has a record in the weather file, counting rows in cnt, then
    ''' writes them under a header.
    ''' </summary>
    Private Sub ExportEngineSub()

        Dim tenki(5) As Byte
        Dim tenkic(5) As String
        Dim kion(5) As String
        Dim kazec(5) As String
        Dim essay As String
        Dim wKion1 As String
        Dim wKion2 As String
        Dim cnt As Integer
        Dim dtmp As DateTime
        EditorBtn.Enabled = False
        RichtextBox1.Clear()

        dtmp = DateTimePicker1.Value
        cnt = 0
        ' Without the weather file nothing is read, cnt stays 0 and the no-data message is shown.
        If File.Exists(cWeatherFile) Then
            cWeatherFileOpenSub()
            Do Until dtmp > DateTimePicker2.Value
                ' Record numbers are 1-based days since 2000/01/01: for 2000/01/03 DateDiff gives
                ' 2, so record 3 is read. Dates before the base give 0 or less.
                cWeatherFileRecNo = CInt(DateDiff("d", #1/1/2000#, dtmp, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) + 1)
                ' File length divided by record length gives the record count; days outside 1 to
                ' that count are skipped, not written as empty rows.
                If CInt(LOF(cWeatherFileNo) \ Len(cWeatherFileRec)) >= cWeatherFileRecNo And cWeatherFileRecNo > 0 Then
                    FileGet(cWeatherFileNo, cWeatherFileRec, cWeatherFileRecNo)
                    tenki(0) = cWeatherFileRec.Tenki1
                    tenki(1) = cWeatherFileRec.Tenki2
                    tenki(2) = cWeatherFileRec.Tenki3
                    tenki(3) = cWeatherFileRec.Tenki4
                    tenki(4) = cWeatherFileRec.Tenki5
                    tenki(5) = cWeatherFileRec.Tenki6
                    For i As Integer = 0 To 5
                        ' Each slot's byte is a character code; 0 gives an empty string, and
                        ' letters match case-insensitively, e.g. byte 98 is "b" and becomes 晴. Any
                        ' other code leaves the column blank.
                        Select Case UCase(CStr(IIf(tenki(i) > 0, Chr(tenki(i)), "")))
                            Case "A"
                                tenkic(i) = "快晴"
                            Case "B"
                                tenkic(i) = "晴"
                            Case "C"
                                tenkic(i) = "薄日"
                            Case "D"
                                tenkic(i) = "曇り"
                            Case "E"
                                tenkic(i) = "薄曇り"
                            Case "F"
                                tenkic(i) = "雨"
                            Case "G"
                                tenkic(i) = "小雨"
                            Case "H"
                                tenkic(i) = "雪"
                            Case "I"
                                tenkic(i) = "小雪"
                            Case "J"
                                tenkic(i) = "星空"
                            Case "K"
                                tenkic(i) = "雷"
                            Case Else
                                tenkic(i) = ""
                        End Select
                    Next i
                    kion(0) = KionHensyuSub(cWeatherFileRec.Kion1, cWeatherFileRec.Kion1s)
                    kion(1) = KionHensyuSub(cWeatherFileRec.Kion2, cWeatherFileRec.Kion2s)
                    kion(2) = KionHensyuSub(cWeatherFileRec.Kion3, cWeatherFileRec.Kion3s)
                    kion(3) = KionHensyuSub(cWeatherFileRec.Kion4, cWeatherFileRec.Kion4s)
                    kion(4) = KionHensyuSub(cWeatherFileRec.Kion5, cWeatherFileRec.Kion5s)
                    kion(5) = KionHensyuSub(cWeatherFileRec.Kion6, cWeatherFileRec.Kion6s)
                    ' The tenki array is reused to hold the six wind bytes once the weather texts
                    ' are done.
                    tenki(0) = cWeatherFileRec.Kaze1
                    tenki(1) = cWeatherFileRec.Kaze2
                    tenki(2) = cWeatherFileRec.Kaze3
                    tenki(3) = cWeatherFileRec.Kaze4
                    tenki(4) = cWeatherFileRec.Kaze5
                    tenki(5) = cWeatherFileRec.Kaze6
                    For i As Integer = 0 To 5
                        kazec(i) = ""
                        ' Linear search over the first windCtr entries of the wind tables; the
                        ' first match wins and no match leaves the column blank.
                        For j As Integer = 0 To windCtr - 1
                            If tenki(i) = windIdTbl(j) Then kazec(i) = windTextTbl(j) : Exit For
                        Next j
                    Next i
                    ' Daily minimum and maximum go through the same helper as the hourly readings,
                    ' each with its value and paired field.
                    wKion1 = KionHensyuSub(cWeatherFileRec.KionMin, cWeatherFileRec.KionMins)
                    wKion2 = KionHensyuSub(cWeatherFileRec.KionMax, cWeatherFileRec.KionMaxs)

                    ' The whole comment, without the record's padding (as the list shows it).
                    essay = Trim(Replace(cWeatherFileRec.Comment, Chr(0), ""))
                    ' Column order must match the header written below: date, six weather, six
                    ' temperature, six wind, minimum, maximum, comment.
                    RichtextBox1.AppendText(dtmp.ToString("yyyy/MM/dd") & ",")
                    RichtextBox1.AppendText(tenkic(0) & ",")
                    RichtextBox1.AppendText(tenkic(1) & ",")
                    RichtextBox1.AppendText(tenkic(2) & ",")
                    RichtextBox1.AppendText(tenkic(3) & ",")
                    RichtextBox1.AppendText(tenkic(4) & ",")
                    RichtextBox1.AppendText(tenkic(5) & ",")
                    RichtextBox1.AppendText(kion(0) & ",")
                    RichtextBox1.AppendText(kion(1) & ",")
                    RichtextBox1.AppendText(kion(2) & ",")
                    RichtextBox1.AppendText(kion(3) & ",")
                    RichtextBox1.AppendText(kion(4) & ",")
                    RichtextBox1.AppendText(kion(5) & ",")
                    RichtextBox1.AppendText(kazec(0) & ",")
                    RichtextBox1.AppendText(kazec(1) & ",")
                    RichtextBox1.AppendText(kazec(2) & ",")
                    RichtextBox1.AppendText(kazec(3) & ",")
                    RichtextBox1.AppendText(kazec(4) & ",")
                    RichtextBox1.AppendText(kazec(5) & ",")
                    RichtextBox1.AppendText(wKion1 & ",")
                    RichtextBox1.AppendText(wKion2 & ",")
                    RichtextBox1.AppendText(essay & vbCrLf)
                    cnt += 1
                End If

                ' Advances one day; the loop ends once the date passes the end picker's value.
                dtmp = DateAdd(DateInterval.Day, 1, dtmp)
            Loop
            ' The weather file is closed only on the path that opened it.
            cWeatherFileCloseSub()

        End If
        resultSw = False
        If cnt > 0 Then
            Try
                ' False overwrites any existing file rather than appending; text is encoded as
                ' Shift_JIS.
                Dim sw = New StreamWriter(fileName, False, Encoding.GetEncoding("Shift_JIS"))
                sw.Write("日付,")
                sw.Write("天気6時,天気9時,天気12時,天気15時,天気18時,天気21時,")
                sw.Write("気温6時,気温9時,気温12時,気温15時,気温18時,気温21時,")
                sw.Write("風6時,風9時,風12時,風15時,風18時,風21時,")
                sw.WriteLine("最低気温,最高気温,コメント")
                ' Header first, then the buffered rows, each already ending in a line break.
                sw.Write(RichtextBox1.Text)
                sw.Close()
                ' Only after a successful write can the editor button open the file.
                EditorBtn.Enabled = True
                MsgBox(cnt & " 日分のデータを出力しました。", MsgBoxStyle.Information, "徒然Diary.NX")
                resultSw = True
            Catch ex As Exception
                MsgBox("エクスポート中に異常が発生しました。", MsgBoxStyle.Critical, "徒然Diary.NX")
            End Try
        Else
            MsgBox("該当するデータは存在しませんでした。", MsgBoxStyle.Information, "徒然Diary.NX")

        End If

    End Sub

End Class
End Namespace
