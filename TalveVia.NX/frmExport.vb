' Exports ledger rows for the wallet picked by the main form's selected tab to a Shift_JIS CSV
' file, over either the chosen date range or, when CheckBox1 is ticked, every day from 2000/01/01
' to 2100/12/31. The start button first asks for a target file through ExportGoSub. DataExportSub
' then walks day by day, passes each existing day file to cryptSub and reads the resulting text
' back from DataString. It turns each five-field, tab-separated line into one CSV row, using
' OyaNameGet to prefix the parent category name taken from xmlDoc. The date pickers and the
' checkbox reset the status label and the two buttons, so an export has to be run again before the
' editor button can open the new file.
Imports LorraRia

Imports TalveVia.NX.MdMain
Imports TalveVia.NX.Md暗号化複合化

Imports System.IO
Imports System.Text
Imports System.Xml
Namespace TalveVia.NX

Public Class frmExport
    Private LoadSw As Boolean = False
    Private FromDate As Date
    Private ToDate As Date
    ''' <summary>
    ''' Stays empty until a file is chosen in the save dialog; EditorGoSub only opens it when the
    ''' file exists.
    ''' </summary>
    Private outFileName As String
    ''' <summary>
    ''' cryptSub fills this for each day file, so after an export it holds only the text of the last
    ''' file read.
    ''' </summary>
    Private DataString As String

    Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

    Private Sub frmExport_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        Call New DarkMode().ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)

        Label2.Text = ""

        tsStart.Enabled = True
        tsEditor.Enabled = False

        ' Both fields are also set directly, because assigning a value the picker already holds
        ' raises no ValueChanged event.
        DateTimePicker1.Value = Tojitsu
        DateTimePicker2.Value = Tojitsu
        FromDate = Tojitsu
        ToDate = Tojitsu

        CheckBox1.Checked = False

        outFileName = ""

    End Sub

    Public Sub frmExport_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint

        Call New Gradation().ControlGradation(Me, e.Graphics, BaseMiddleColor, SystemColors.Control, SystemColors.Control, 1)

    End Sub

    Private Sub frmExport_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        LoadSw = True

    End Sub

    Private Sub frmExport_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Keys.Escape Then

            Close()
        End If

    End Sub

    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1.ValueChanged

        FromDate = DateTimePicker1.Value
        Label2.Text = ""
        tsStart.Enabled = True
        tsEditor.Enabled = False
    End Sub

    Private Sub DateTimePicker2_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker2.ValueChanged

        ToDate = DateTimePicker2.Value
        Label2.Text = ""
        tsStart.Enabled = True
        tsEditor.Enabled = False
    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged

        If CheckBox1.Checked Then
            DateTimePicker1.Enabled = False
            DateTimePicker2.Enabled = False
        Else
            DateTimePicker1.Enabled = True
            DateTimePicker2.Enabled = True
        End If
        Label2.Text = ""
        tsStart.Enabled = True
        tsEditor.Enabled = False
    End Sub

    Private Sub ToolStrip1_MouseEnter(sender As Object, e As EventArgs) Handles tsStart.MouseEnter, tsEditor.MouseEnter, tsExit.MouseEnter

        Cursor = Cursors.Hand
    End Sub

    Private Sub ToolStrip1_MouseLeave(sender As Object, e As EventArgs) Handles tsStart.MouseLeave, tsEditor.MouseLeave, tsExit.MouseLeave

        Cursor = Cursors.Default
    End Sub

    Private Sub ToolStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked

        ' Buttons are told apart by their Name, so renaming a button in the designer breaks this
        ' dispatch.
        Select Case e.ClickedItem.Name
            Case "tsExit"
                Me.Close()
            Case "tsEditor"
                Call EditorGoSub()
            Case "tsStart"
                Call ExportGoSub()
                tsEditor.Enabled = True
        End Select
    End Sub

    Private Sub ExportGoSub()

        ' Lets pending UI messages run before the modal dialog opens.
        Application.DoEvents()
        Label2.Text = ""
        Using sfd As New SaveFileDialog()
            sfd.CheckFileExists = True
            sfd.FileName = "新しいファイル.csv"
            sfd.InitialDirectory = IO.Path.GetPathRoot(Application.StartupPath)
            sfd.Filter = "すべてのファイル (*.*)|*.*|テキストファイル (*.csv)|*.csv"
            sfd.FilterIndex = 2
            sfd.Title = "出力先ファイルを選択して下さい"
            sfd.RestoreDirectory = True
            sfd.AddExtension = True
            sfd.OverwritePrompt = True
            sfd.CheckFileExists = False
            sfd.CheckPathExists = True

            If sfd.ShowDialog() = DialogResult.OK Then
                outFileName = sfd.FileName
                Call DataExportSub()
            End If
        End Using
    End Sub

    Private Sub EditorGoSub()

        Try

            If File.Exists(outFileName) Then
                System.Diagnostics.Process.Start(outFileName)
            End If
        Catch ex As Exception
            MsgBox("エデイタを起動できませんでした", MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxSetForeground, "徒然マネー")
        End Try

    End Sub

    Private Sub DataExportSub()

        Dim ldate As Date
        Dim arData() As String
        Dim mData() As String
        Dim UpCount As Integer

        Dim xData As New StringBuilder

        Dim recCount As Integer = 0

        Cursor.Current = Cursors.WaitCursor
        Label2.Text = "エクスポート中です"

        xData.Remove(0, xData.Length())

        ' Ticking the checkbox swaps the picker range for a fixed span of about 36,900 days, and
        ' each of those days costs one File.Exists check.
        ldate = CDate(IIf(CheckBox1.Checked, CDate("2000/01/01"), FromDate))
        Dim lastDate As Date = CDate(IIf(CheckBox1.Checked, CDate("2100/12/31"), ToDate))
        Do While ldate <= lastDate

            Dim FileName As String = ldate.ToString("yyyyMMdd")
            ' The path is built as wallet N, then a yyyyMM folder, then a yyyyMMdd.dat file, where
            ' N is the main form's tab index plus one; 2000/01/01 on the first tab maps to
            ' wallet1\200001\20000101.dat.
            Dim datPath As String = MoneyFolderPath & "\wallet" & (frm1.TabControl1.SelectedIndex + 1).ToString & "\" & FileName.Substring(0, 6) & "\" & FileName & ".dat"

            If File.Exists(datPath) Then
                cryptSub(datPath, DataString)
                If DataString <> "" Then
                    arData = DataString.Split(vbLf)
                    UpCount = arData.GetUpperBound(0)
                    For i As Integer = 0 To UpCount
                        mData = arData(i).Split(vbTab)
                        ' Only lines with exactly five tab-separated fields are kept, so an empty
                        ' line after a final line feed and any malformed line are skipped without
                        ' counting.
                        If mData.GetUpperBound(0) = 4 Then
                            ' The separator goes before every row except the first, so the file
                            ' has no trailing line break after the header written by WriteLine.
                            If xData.Length() <> 0 Then
                                xData.Append(vbCrLf)
                            End If
                            xData.Append(ldate.ToString("yyyy/MM/dd") + ",")
                            xData.Append(mData(0) & ",")

                            Dim onayaName As String = OyaNameGet(mData(0))
                            ' The length test keeps Substring within bounds. If the parent name is
                            ' P, a field of P－X is kept as it is and a field of X becomes P－X.
                            ' Commas become periods so the text stays inside one CSV column.
                            If mData(1).Length > onayaName.Length AndAlso mData(1).Substring(0, onayaName.Length + 1) = onayaName & "－" Then
                                xData.Append(Replace(mData(1), ",", ".") + ",")
                            Else
                                xData.Append(Replace(onayaName & "－" & mData(1), ",", ".") + ",")
                            End If

                            xData.Append(mData(2) & ",")
                            xData.Append(mData(3) & ",")
                            xData.Append(Replace(mData(4), ",", "."))
                            recCount = recCount + 1
                        End If
                    Next
                End If
            End If
            ldate = ldate.AddDays(1)
        Loop

        ' With no matching rows, no file is written and both buttons are disabled; only changing a
        ' date or the checkbox enables the start button again.
        If recCount > 0 Then

            Try
                ' False overwrites any existing file; the header line lists the six columns that
                ' each row fills in order.
                Dim sw As New StreamWriter(outFileName, False, System.Text.Encoding.GetEncoding("Shift_JIS"))
                sw.WriteLine("日付,ID,科目-入出金理由,収入,支出,摘要")
                sw.Write(xData)    'データを書き込む
                sw.Close()
                Label2.Text = recCount & " 件のデータを出力しました"

                tsEditor.Enabled = True
                tsStart.Enabled = False
            Catch ex As Exception
                MsgBox("エクスポート処理が異常終了しました" + vbCrLf + vbCrLf + ex.ToString, MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxSetForeground, "徒然マネー")
                tsEditor.Enabled = False
                tsStart.Enabled = False
            End Try
        Else

            Label2.Text = "該当するデータは存在しませんでした"
            tsEditor.Enabled = False
            tsStart.Enabled = False
        End If

        Cursor.Current = Cursors.Default
    End Sub


    ''' <summary>
    ''' Does two lookups: first the 分類 element whose key equals KoId, then, through its 親key
    ''' attribute, the parent 分類 element, whose text is returned. If either lookup finds nothing,
    ''' the placeholder text is returned instead.
    ''' </summary>
    Private Function OyaNameGet(KoId As String) As String

        Dim ret As String

        Dim xmlNode As XmlNode = xmlDoc.SelectSingleNode("//分類[@key='" + KoId + "']")

        If (xmlNode IsNot Nothing) Then
            Dim xmlOyaNode As XmlNode = xmlDoc.SelectSingleNode("//分類[@key='" + xmlNode.Attributes("親key").Value + "']")
            If (xmlOyaNode IsNot Nothing) Then
                ret = xmlOyaNode.InnerText
            Else
                ret = "？科目が不明"
            End If
        Else
            ret = "？科目が不明"
        End If


        Return (ret)

    End Function

    ''' <summary>
    ''' A second handler on the same MouseEnter events shows the hovered button's own tooltip text
    ''' as a balloon on the strip and turns off the strip's item tooltips, so only one tip appears.
    ''' </summary>
    Private Sub ToolStrip1_MouseEnter_ToolTip(sender As Object, e As EventArgs) Handles tsStart.MouseEnter, tsEditor.MouseEnter, tsExit.MouseEnter

        ToolStrip1.ShowItemToolTips = False

        ToolTip1.AutoPopDelay = 5000
        ToolTip1.IsBalloon = True
        ToolTip1.SetToolTip(ToolStrip1, sender.tooltiptext)


    End Sub

    Private Sub ToolStrip1_MouseMove(sender As Object, e As MouseEventArgs) Handles ToolStrip1.MouseMove

        ' Moving over the strip off its buttons brings back its own item tooltips and clears the balloon text.
        If Not TypeOf ToolStrip1.GetItemAt(e.Location) Is ToolStripButton Then
            ToolStrip1.ShowItemToolTips = True
            ToolTip1.SetToolTip(sender, "")
        End If

    End Sub

    Private Sub ToolTip1_Popup(sender As Object, e As PopupEventArgs) Handles ToolTip1.Popup

        ' Every balloon is drawn at a fixed 500 by 50 size, whatever the length of its text.
        e.ToolTipSize = New System.Drawing.Size(500, 50)

    End Sub

End Class
End Namespace
