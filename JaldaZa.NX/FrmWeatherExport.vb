' Exports a range of days of weather and temperature data to a Shift_JIS CSV file that the user
' picks. The form shows itself modally from its constructor. The start button asks for a target
' path, then ExportEngineSub walks each day between the two pickers, reads that day through the
' LorraRia classes and appends one row to a TextBox used as a text buffer. FileName passes the
' chosen path on to EditorSub.
Namespace JaldaZa.NX
Public Class FrmWeatherExport

    ''' <summary>
    ''' Path of the last chosen export file, empty until a save dialog returns OK.
    ''' </summary>
    Dim FileName As String
#Disable Warning IDE1006 ' 命名スタイル
    Dim TextBox1 As New TextBox
#Enable Warning IDE1006 ' 命名スタイル

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        Call Module1.CommonInitializeSub(Me)

        ' Because the dialog is shown inside the constructor, New does not return until the user
        ' closes the form.
        Me.ShowDialog()
    End Sub

    '--------------------------------------------
    'フォームロード
    '--------------------------------------------
    Private Sub frmExportLoad(ByVal sender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Load
        '画面ダークモード
        Dim DMC As New LorraRia.DarkMode
        Call DMC.ControlDarkMode(Module1.DarkMode, Me, Module1.BaseMiddleColor, Module1.BaseMiddleColor2, Module1.BaseLightColor)

        ' Both pickers start on today, so the default export covers exactly one day.
        DateTimePicker1.Value = Today
        DateTimePicker2.Value = Today

        FileName = ""
        EditorBtn.Enabled = False
    End Sub

    '------------------------------------------
    'グラデーションの描画（Windows11対応)
    '------------------------------------------
    Public Sub frmExport_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        Dim GP As New LorraRia.Gradation
#Disable Warning BC42016 ' 暗黙的な変換‘Object’から‘ByRef’への変換です。
#Disable Warning IDE0079 ' 不必要な抑制を削除します
        Call GP.ControlGradation(Me, e.Graphics, BaseMiddleColor, System.Drawing.SystemColors.Control, System.Drawing.SystemColors.Control, 1)
#Enable Warning BC42016 ' 暗黙的な変換‘Object’から‘ByRef’への変換です。
#Enable Warning IDE0079 ' 不必要な抑制を削除します
    End Sub

    '----------------------------------
    '初期フォーカス
    '----------------------------------
    Private Sub frmExport_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        CloseBtn.Focus()
    End Sub

    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1.ValueChanged
        ' Keeps the start no later than the end by moving the end forward. The assignment fires
        ' the other handler, whose check is then false, so the two handlers do not loop.
        If DateTimePicker1.Value > DateTimePicker2.Value Then DateTimePicker2.Value = DateTimePicker1.Value
    End Sub

    Private Sub DateTimePicker2_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker2.ValueChanged
        ' Mirror rule: moving the end before the start pulls the start back to the end.
        If DateTimePicker1.Value > DateTimePicker2.Value Then DateTimePicker1.Value = DateTimePicker2.Value
    End Sub

    Private Sub CloseBtn_Click(sender As Object, e As EventArgs) Handles CloseBtn.Click
        Me.Close()
    End Sub

    Private Sub EditorBtn_Click(sender As Object, e As EventArgs) Handles EditorBtn.Click
        Call EditorSub()
    End Sub

    Private Sub StartBtn_Click(sender As Object, e As EventArgs) Handles StartBtn.Click
        Call ExportSub()
    End Sub

    Private Sub ExportSub()
        EditorBtn.Enabled = False

        Using SaveFileDialog1 As New SaveFileDialog
            SaveFileDialog1.CheckFileExists = True
            SaveFileDialog1.FileName = "新しいファイル.csv"           '初期表示するファイル名
            SaveFileDialog1.InitialDirectory = System.IO.Path.GetPathRoot(Application.StartupPath)     'プログラムと同じドライブを初期表示
            '［ファイルの種類］に表示される選択肢を指定する。
            SaveFileDialog1.Filter = "すべてのファイル (*.*)|*.*|テキストファイル (*.csv)|*.csv"
            ' FilterIndex is 1-based, so 2 selects the CSV entry.
            SaveFileDialog1.FilterIndex = 2 '一番初めに選択されるもの (*.csv)
            SaveFileDialog1.Title = "出力先ファイルを選択して下さい"
            SaveFileDialog1.RestoreDirectory = True     '前回閉じたときのディレクトリを復元する
            SaveFileDialog1.AddExtension = True         '拡張子を自動設定
            SaveFileDialog1.OverwritePrompt = True      '存在する名前を指定した時にダイアログボックスの表示
            ' This later assignment overrides the True set above, so a new file name is accepted.
            SaveFileDialog1.CheckFileExists = False     'ファイルが存在しない場合に警告しない
            SaveFileDialog1.CheckPathExists = True      'パスが存在しない場合に警告

            If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
                FileName = SaveFileDialog1.FileName
                ' The wait cursor covers the whole read and write, which runs on the UI thread.
                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                Call ExportEngineSub()
                System.Windows.Forms.Cursor.Current = Cursors.Default
            End If
        End Using
    End Sub

    Private Sub EditorSub()
        Try
            ' File.Exists is False for the empty starting name, so nothing is opened before an
            ' export.
            If System.IO.File.Exists(FileName) Then
                System.Diagnostics.Process.Start(FileName)
            End If
        Catch ex As Exception
            MsgBox("エデイタを起動できませんでした", MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxSetForeground, "徒然Diary.NX")
        End Try
    End Sub

    Private Sub ExportEngineSub()
        EditorBtn.Enabled = False
        Dim WeatherObj As LorraRia.Weather
        Dim KionObj As LorraRia.KionInfo

        ' Clears the rows from an earlier run so each export holds only its own range.
        TextBox1.Clear()

        Dim MyCalendar As DateTime = DateTimePicker1.Value
        Dim WriteCount As Integer = 0
        If System.IO.File.Exists(Module1.weatherFile) Then
            ' The loop includes the end day, so a three-day range gives three rows and a
            ' WriteCount of 3.
            Do Until MyCalendar > DateTimePicker2.Value
                TextBox1.Text = TextBox1.Text & MyCalendar.ToString("yyyy/MM/dd") & ","
                ' New reader objects are made for each day, so no object from the previous day is
                ' reused.
                WeatherObj = New LorraRia.Weather(weatherFile, splWeatherImageFolder)
                Call WeatherObj.weatherDataRead(MyCalendar)
                ' An index of 0 leaves the weather column empty. Index 1 maps to
                ' splWeatherText(0), and so on, one lower.
                If WeatherObj.WeatherMarkIdxPro > 0 Then
                    TextBox1.Text = TextBox1.Text & splWeatherText(WeatherObj.WeatherMarkIdxPro - 1) & ","
                Else
                    TextBox1.Text = TextBox1.Text & ","
                End If

                KionObj = New LorraRia.KionInfo(Module1.KionFile)
                Call KionObj.KionDataRead(MyCalendar)

                TextBox1.Text = TextBox1.Text & KionObj.KionLStrLink & "," & KionObj.KionHStrLink & ","

                ' Commas in the comment become periods so each row keeps the five columns of the
                ' header.
                TextBox1.Text = TextBox1.Text & KionObj.CommentLink.Replace(",", ".") & vbCrLf


                MyCalendar = MyCalendar.AddDays(1)
                WriteCount = WriteCount + 1
            Loop

        End If

        ' WriteCount stays 0 when the weather file is missing, and that case is reported as no
        ' data.
        If WriteCount > 0 Then
            Try
                ' False overwrites any existing file instead of appending to it.
                Dim FL As New System.IO.StreamWriter(FileName, False, System.Text.Encoding.GetEncoding("Shift_JIS"))
                FL.WriteLine("日付,お天気,最低気温,最高気温,コメント")
                FL.Write(TextBox1.Text)
                FL.Close()
                ' The editor button is enabled only after the file has been written and closed.
                EditorBtn.Enabled = True
                MsgBox(WriteCount & " 日分のデータを出力しました。", MsgBoxStyle.Information, "徒然Diary.NX")
            Catch ex As Exception
                MsgBox("エクスポート中に異常が発生しました。", MsgBoxStyle.Critical, "徒然Diary.NX")
            End Try
        Else
            MsgBox("該当するデータは存在しませんでした。", MsgBoxStyle.Information, "徒然Diary.NX")
        End If

    End Sub
End Class
End Namespace
