' Exports daily health records over a chosen date range into a Shift_JIS CSV file. The two date
' pickers bound each other so the start never passes the end. The toolbar's start button asks for
' an output path, stores it in OutFileName and runs DataExportSub. That routine walks each day,
' loads the matching .dat file through HealthReadAndEncryptSub, then reads the shared RecData,
' DrugData and ConditionData values into reordered rows before writing a header and the rows.
' After a successful export the editor button opens the saved file with its associated program.
Option Explicit On

Imports System.IO
Imports System.Text
Imports LorraRia
Imports LorraRia.Gradation
Imports LorraRia.DarkMode
Namespace TormeVex.NX

Public Class frmExport
#Region "init"
    ''' <summary>
    ''' Output path chosen in the save dialog; EditorGoSub opens it only when the file exists.
    ''' </summary>
    Dim OutFileName As String
    Dim OutFile() As String
#End Region

#Region "起動の処理"

    Private Sub FrmExport_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim ModeSetter As New LorraRia.DarkMode
        ModeSetter.ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)
        Label2.Text = ""
        ' Stays disabled until an export writes a file.
        tsEditor.Enabled = False

        Label1.Parent = PictureBox1 'ラベルの背景をガラス化処理にも反映
        PictureBox2.Parent = PictureBox1 'ピクチャーボックスの背景をガラス化処理に反映

        ' Both pickers are limited to the span from 1900-01-01 to today and start at today, so the
        ' default range is a single day.
        DateTimePicker1.MaxDate = Today
        DateTimePicker1.MinDate = CDate("1900/1/1")
        DateTimePicker2.MaxDate = Today
        DateTimePicker2.MinDate = CDate("1900/1/1")
        DateTimePicker1.Value = Today
        DateTimePicker2.Value = Today

        OutFileName = ""
        Call ToolTipSub()

    End Sub
    Private Sub PictureBox1_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint
        DrawGradationSub(PictureBox1, e.Graphics, BaseMiddleColor, BaseLightColor)
    End Sub
    Public Sub frmExport_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Dim FormsGradation As New Gradation
        FormsGradation.ControlGradation(Me, e.Graphics, BaseMiddleColor, SystemColors.Control, SystemColors.Control, 1)
        FormsGradation = Nothing
    End Sub
#End Region

    Private Sub FrmExport_Shown(sender As Object, e As EventArgs) Handles Me.Shown
    End Sub

    Private Sub frmExport_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Close()

    End Sub
    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1.ValueChanged
        ' Moving the start date raises the end picker's lower bound, and the handler below lowers
        ' the start picker's upper bound, so the range stays ordered.
        DateTimePicker2.MinDate = DateTimePicker1.Value
    End Sub
    Private Sub DateTimePicker2_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker2.ValueChanged
        DateTimePicker1.MaxDate = DateTimePicker2.Value
    End Sub

#Region "ToolStripの処理"
    ''' <summary>
    ''' The same MouseEnter events are also handled by ToolStrip1_MouseEnter_ToolTip, so both
    ''' handlers run.
    ''' </summary>
    Private Sub ToolStrip1_MouseEnter(sender As Object, e As EventArgs) Handles _
        tsExit.MouseEnter,
        tsEditor.MouseEnter, tsStart.MouseEnter
        Cursor = Cursors.Hand
    End Sub

    Private Sub ToolStrip1_MouseLeave(sender As Object, e As EventArgs) Handles _
            tsExit.MouseLeave,
        tsEditor.MouseLeave, tsStart.MouseLeave
        Cursor = Cursors.Default
    End Sub

    Private Sub ToolStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked
        ' Dispatches on the item's Name string, so renaming a toolbar item breaks its action.
        Select Case e.ClickedItem.Name
            Case "tsExit"
                Me.Close()
            Case "tsEditor"
                Call EditorGoSub()
            Case "tsStart"
                ExportGoSub()
        End Select
    End Sub

    ''' <summary>
    ''' Each new export disables the editor button first, so it is only enabled again once this run
    ''' writes a file.
    ''' </summary>
    Private Sub ExportGoSub()
        Application.DoEvents()
        tsEditor.Enabled = False
        Label2.Text = ""

        Using sfd As New SaveFileDialog()
            sfd.CheckFileExists = True
            sfd.FileName = "新しいファイル.csv"
            ' Starts browsing at the root of the drive that holds the application.
            sfd.InitialDirectory = Path.GetPathRoot(Application.StartupPath)
            sfd.Filter = "すべてのファイル (*.*)|*.*|テキストファイル (*.csv)|*.csv"
            ' FilterIndex is one-based, so 2 selects the CSV filter.
            sfd.FilterIndex = 2
            sfd.Title = "出力先ファイルを選択して下さい"
            sfd.RestoreDirectory = True
            sfd.AddExtension = True
            sfd.OverwritePrompt = True
            ' This later assignment overrides the earlier True, so a new, not yet existing file
            ' name is accepted.
            sfd.CheckFileExists = False
            sfd.CheckPathExists = True

            ' On cancel, OutFileName keeps its previous value and nothing is exported.
            If sfd.ShowDialog = DialogResult.OK Then
                OutFileName = sfd.FileName
                DataExportSub()
            End If
        End Using

    End Sub

    Private Sub EditorGoSub()
        Try
            If File.Exists(OutFileName) Then System.Diagnostics.Process.Start(OutFileName)
        Catch ex As Exception
            MsgBox("エデイタを起動できませんでした", vbCritical Or vbMsgBoxSetForeground, "徒然Diary.NX")
        End Try
    End Sub
    Private Sub DataExportSub()
        Cursor.Current = Cursors.WaitCursor
        Label2.Text = "エクスポート中です"

        ' The TextBox serves only as a text buffer; each found day appends one CSV line to it.
        Dim ExportData As New TextBox With {.Text = ""}
        '選択された日付を順次たどる 

        Dim counter As Date = DateTimePicker1.Value
        Dim ei As Integer = 0

        Do Until counter > DateTimePicker2.Value

            ' One file per day, named by the date as yyyyMMdd with a .dat extension inside
            ' HealthFolder.
            Dim Fname As String = HealthFolder & "\" & counter.ToString("yyyyMMdd") & ".dat"
            If File.Exists(Fname) = True Then
                HealthReadAndEncryptSub(Fname)
                Dim outdata() As String = Split(RecData, ",", -1, CompareMethod.Binary)
                ' Pads or cuts the split record to exactly 17 elements so indexes 0 to 16 always
                ' exist; missing fields come out as empty text.
                ReDim Preserve outdata(16)
                ' Emits 19 columns: fields 0-3, then 11-16, then 4-10, then drug and condition
                ' text with commas turned into periods and tabs removed so each stays a single CSV
                ' field.
                ExportData.Text = ExportData.Text & outdata(0) & "," & outdata(1) & "," & outdata(2) & "," & outdata(3) & "," & outdata(11) & "," & outdata(12) & "," & outdata(13) & "," & outdata(14) & "," & outdata(15) & "," & outdata(16) & "," & outdata(4) & "," & outdata(5) & "," & outdata(6) & "," & outdata(7) & "," & outdata(8) & "," & outdata(9) & "," & outdata(10) & "," & Replace(Trim(DrugData), ",", ".") & "," & Trim(ConditionData).Replace(vbTab, "").Replace(",", ".") & vbCrLf
                ei += 1
            End If

            counter = counter.AddDays(1)
        Loop

        Label2.Text = ""

        ' With no matching days, no file is written and any existing file is left as it was.
        If ei > 0 Then
            Try
                ' False overwrites rather than appends.
                Dim out As New System.IO.StreamWriter(OutFileName, False, System.Text.Encoding.GetEncoding("Shift_JIS"))
                ' Sanitizes the shared healthDataName entries in place, so the altered names
                ' persist beyond this export.
                healthDataName(0) = Replace(Trim(healthDataName(0)), ",", ".")
                healthDataName(1) = Replace(Trim(healthDataName(1)), ",", ".")
                healthDataName(2) = Replace(Trim(healthDataName(2)), ",", ".")
                out.Write("日付,")
                out.Write("朝の測定時刻,朝の最大血圧,朝の最小血圧,")
                out.Write("昼の測定時刻,昼の最大血圧,昼の最小血圧,")
                out.Write("夜の測定時刻,夜の最大血圧,夜の最小血圧,")
                out.Write("脈拍数,体重,体脂肪率,体温,")
                ' Header has 19 columns, matching the row layout built above.
                out.Write(healthDataName(0) & "," & healthDataName(1) & "," & healthDataName(2) & ",")
                out.WriteLine("服用薬,体調・生活状況")

                out.Write(ExportData.Text)

                out.Close()
                Label2.Text = CStr(ei) & "日分を出力しました"
                tsEditor.Enabled = True
            Catch ex As Exception
                MsgBox("エクスポート処理が異常終了しました" & vbCrLf & vbCrLf & ex.ToString, MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly Or MsgBoxStyle.MsgBoxSetForeground)
            End Try
        Else
            Label2.Text = "データは存在しません"
        End If

        Cursor.Current = Cursors.Default

    End Sub
#End Region

#Region "Tooltips"
    Private Sub ToolTipSub()
        ToolTip1.SetToolTip(DateTimePicker1, "エクスポートするデータの範囲を指定します")
        ToolTip1.SetToolTip(DateTimePicker2, "エクスポートするデータの範囲を指定します")
    End Sub

    Private Sub ToolStrip1_MouseEnter_ToolTip(sender As Object, e As EventArgs) Handles _
        tsExit.MouseEnter,
        tsEditor.MouseEnter,
        tsStart.MouseEnter
        ' Places the balloon at the cursor's x position, 30 pixels above the toolbar.
        Dim location As Point = New Point(ToolStrip1.PointToClient(Cursor.Position).X, -30)
        ' Built-in item tooltips are turned off here so they do not appear alongside the balloon.
        ToolStrip1.ShowItemToolTips = False
        ToolTip1.IsBalloon = True
        ' Shows the hovered item's ToolTipText for 5000 milliseconds.
        ToolTip1.Show(CStr(sender.tooltiptext), ToolStrip1, location, 5000)
    End Sub
    Private Sub ToolStrip1_MouseMove(sender As Object, e As MouseEventArgs) Handles ToolStrip1.MouseMove
        ' Away from a button, the built-in tooltips come back and the strip's own tooltip is
        ' cleared.
        If Not TypeOf ToolStrip1.GetItemAt(e.Location) Is ToolStripButton Then
            ToolStrip1.ShowItemToolTips = True
            ToolTip1.SetToolTip(ToolStrip1, "")
        End If
        Exit Sub
    End Sub
    Private Sub ToolTip1_Popup(sender As Object, e As PopupEventArgs) Handles ToolTip1.Popup
        ' Every popup of ToolTip1 gets this fixed size.
        e.ToolTipSize = New Size(500, 50)
    End Sub
#End Region

End Class
End Namespace
