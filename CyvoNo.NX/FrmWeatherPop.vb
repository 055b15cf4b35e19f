' Shows one day's weather record from a fixed-length record file in a small popup. The record
' holds six weather icons, six temperatures, six wind texts, the daily minimum and maximum and a
' comment. The caller sets cmdTodayPro before showing the form. Load places the form above the
' mouse cursor and fills the control arrays, and Shown does the first read. The toolbar steps the
' current date back or forward a day or returns it to the home date, re-reading through
' cWeatherReadAndDispSub each time, and can open another popup for the current date.
Namespace CyvoNo.NX
Public Class FrmWeatherPop
    Dim HomeDate As Date
    Dim CurDate As Date
    ''' <summary>
    ''' The three arrays hold six slots each (indexes 0 to 5) and stay Nothing until
    ''' controlArrayDefineSub runs at the end of Load, so nothing may read them earlier.
    ''' </summary>
    Dim PictureBox1(5) As PictureBox
    Dim Label1(5) As Label
    Dim Label2(5) As Label
    ''' <summary>
    ''' Gap in pixels left between the form's bottom edge and the cursor when the form is placed.
    ''' </summary>
    Dim XY As Integer = 20

    ''' <summary>
    ''' Seeds both dates, so it must be set before Load, which writes CurDate into the group box
    ''' caption; HomeDate then stays fixed as the target of the Home button.
    ''' </summary>
    Public WriteOnly Property cmdTodayPro As Date
        Set(value As Date)
            HomeDate = value
            CurDate = value
        End Set
    End Property

    Private Sub frmWeatherInput_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim WTop As Integer
        Dim WLeft As Integer
        Dim obj As Form
        Dim DarkModeLib As New LorraRia.DarkMode

        'ダークモード設定
        DarkModeLib.ControlDarkMode(Module1.DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)

        'レジストリから情報を取得する
        RegistryGetSub()

        '共通設定
        obj = Me
        CommonSub(obj)

        'データファイルから値を読み込む
        DataImportsub()

        '起動位置をカーソルの位置に設定する
        WLeft = System.Windows.Forms.Cursor.Position.X - (Me.Width / 2)
        If WLeft < 0 Then WLeft = 0
        WTop = System.Windows.Forms.Cursor.Position.Y - Me.Height - XY
        Me.Location = New Point(WLeft, WTop)

        'ウインドの角丸矩形化
        obj = Me
        CornerRoundSub(obj)

        GroupBox1.Text = CurDate.ToString("yyyy/MM/dd") & " (" & CurDate.ToString("ddd") & ")"
        ' Must come after the form is built and before Shown, whose read fills these arrays.
        controlArrayDefineSub()
    End Sub

    Private Sub frmWeatherpop_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        Dim obj As Object
        Dim Grad As New LorraRia.Gradation
        obj = Me
        Grad.ControlGradation(obj, e.Graphics, BaseMiddleColor, BaseLightColor, SystemColors.Control, 1)
    End Sub

    ''' <summary>
    ''' The first read happens here rather than in Load because the control arrays are only complete
    ''' once Load has finished.
    ''' </summary>
    Private Sub frmWeatherInput_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        cWeatherReadAndDispSub()
        tsExit.Select()
    End Sub

    Private Sub ToolStrip1_MouseEnter(sender As Object, e As EventArgs) Handles ToolStrip1.MouseEnter
        '== ポインタをハンドにする
        Cursor = Cursors.Hand
    End Sub

    Private Sub ToolStrip1_MouseLeave(sender As Object, e As EventArgs) Handles ToolStrip1.MouseLeave
        '== ポインタをデフォルトに戻す
        Cursor = Cursors.Default
    End Sub

    Private Sub ToolStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked
        Dim FrmPopup As LordaDor.NX.FrmPopup
        Select Case e.ClickedItem.Name
            Case "tsExit"
                Me.Close()
            Case "tsBack"
                ' Back, Home and Next only change CurDate; the display follows from the re-read
                ' that comes after each of them.
                CurDate = CurDate.AddDays(-1)
                cWeatherReadAndDispSub()
            Case "TsHome"
                CurDate = HomeDate
                cWeatherReadAndDispSub()
            Case "tsNext"
                CurDate = CurDate.AddDays(+1)
                cWeatherReadAndDispSub()
            Case "TsPopup"
                FrmPopup = New LordaDor.NX.FrmPopup

                FrmPopup.argKubun = 3
                FrmPopup.argDate = CurDate
                FrmPopup.argPage = 0
                FrmPopup.ShowDialog(Me)
                ' ShowDialog does not dispose the form when it closes, so it is disposed here once
                ' the dialog returns.
                FrmPopup.Dispose()
        End Select
    End Sub

    Private Sub FrmWeatherPop_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    ''' <summary>
    ''' Clears every field first, so a missing file, a date with no record or a blank code leaves
    ''' the field empty instead of showing the previous day's values.
    ''' </summary>
    Private Sub cWeatherReadAndDispSub()
        Dim wTenki(5) As Byte

        '画面クリア
        GroupBox1.Text = CurDate.ToString("yyyy/MM/dd") & " (" & CurDate.ToString("ddd") & ")"
        For i = 0 To 5
            PictureBox1(i).Image = Nothing
            Label1(i).Text = ""
            Label2(i).Text = ""
        Next
        Label3.Text = ""
        Label4.Text = ""
        Label5.Text = ""

        'データファイル読み込み
        If System.IO.File.Exists(cWeatherFile) Then
            cWeatherFileOpenSub()
            ' The Finally closes the file even if FileGet or the decoding below throws.
            Try
            ' Records are numbered by day from 1 Jan 2000, which is record 1, and 2 Jan 2000 is
            ' record 2; earlier dates give 0 or less and are rejected by the next check.
            cWeatherFileRecNo = DateDiff("d", #1/1/2000#, CurDate) + 1
            ' The file length divided by the record length gives the count of whole records, so a
            ' date past the last stored day is not read.
            If (CInt(LOF(cWeatherFileNo) \ Len(cWeatherFileRec)) >= cWeatherFileRecNo) AndAlso cWeatherFileRecNo > 0 Then
                FileGet(cWeatherFileNo, cWeatherFileRec, cWeatherFileRecNo)

                '天気
                wTenki(0) = cWeatherFileRec.Tenki1
                wTenki(1) = cWeatherFileRec.Tenki2
                wTenki(2) = cWeatherFileRec.Tenki3
                wTenki(3) = cWeatherFileRec.Tenki4
                wTenki(4) = cWeatherFileRec.Tenki5
                wTenki(5) = cWeatherFileRec.Tenki6
                For i = 0 To 5
                    ' A zero code means no icon. Other codes are letters, so "A" selects image 1,
                    ' "B" image 2, and so on.
                    If Not (wTenki(i) <= 0) Then
                        PictureBox1(i).Image = tenkiImgData(wTenki(i) - Asc("A") + 1)
                    End If
                Next

                '気温
                KionHensyuSub(cWeatherFileRec.Kion1, cWeatherFileRec.Kion1s, Label2_0)
                KionHensyuSub(cWeatherFileRec.Kion2, cWeatherFileRec.Kion2s, Label2_1)
                KionHensyuSub(cWeatherFileRec.Kion3, cWeatherFileRec.Kion3s, Label2_2)
                KionHensyuSub(cWeatherFileRec.Kion4, cWeatherFileRec.Kion4s, Label2_3)
                KionHensyuSub(cWeatherFileRec.Kion5, cWeatherFileRec.Kion5s, Label2_4)
                KionHensyuSub(cWeatherFileRec.Kion6, cWeatherFileRec.Kion6s, Label2_5)

                '風
                wTenki(0) = cWeatherFileRec.Kaze1
                wTenki(1) = cWeatherFileRec.Kaze2
                wTenki(2) = cWeatherFileRec.Kaze3
                wTenki(3) = cWeatherFileRec.Kaze4
                wTenki(4) = cWeatherFileRec.Kaze5
                wTenki(5) = cWeatherFileRec.Kaze6
                For i = 0 To 5
                    ' windCtr is a count, so the last index is windCtr - 1. The first matching id
                    ' wins; a code with no match leaves the label blank.
                    For ix = 0 To windCtr - 1
                        If wTenki(i) = windIdTbl(ix) Then
                            Label1(i).Text = windTextTbl(ix)
                            Exit For
                        End If
                    Next
                Next

                '最低・最高気温
                KionHensyuSub(cWeatherFileRec.KionMin, cWeatherFileRec.KionMins, Label3)
                KionHensyuSub(cWeatherFileRec.KionMax, cWeatherFileRec.KionMaxs, Label4)
                ' Trim drops the surrounding spaces from the stored comment.
                Label5.Text = Trim(cWeatherFileRec.Comment)
            End If

            Finally
            cWeatherFileCloseSub()
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Seisu is the whole part and Syosu the tenths; positive stored values are offset by 100 and
    ''' 10. E.g. 105 and 13 give 5 + 0.3 = 5.3, and 97 and 7 give -3 - 0.3 = -3.3; both zero means
    ''' no reading.
    ''' </summary>
    Private Sub KionHensyuSub(Seisu As Integer, Syosu As Integer, ByRef Lbl As Label)
        If (Seisu = 0) And (Syosu = 0) Then
            Lbl.Text = ""
            Exit Sub
        End If

        If Seisu > 0 Then Seisu -= 100
        If Syosu > 0 Then Syosu -= 10

        ' The format shows one decimal place and a sign for negatives, and an exact zero, e.g. 100
        ' and 10, prints as "0".
        Lbl.Text = (Seisu + (Syosu * 0.1)).ToString("#0.0;-0.0;0")
    End Sub

    Private Sub controlArrayDefineSub()
        PictureBox1(0) = PictureBox1_0
        PictureBox1(1) = PictureBox1_1
        PictureBox1(2) = PictureBox1_2
        PictureBox1(3) = PictureBox1_3
        PictureBox1(4) = PictureBox1_4
        PictureBox1(5) = PictureBox1_5

        Label1(0) = Label1_0
        Label1(1) = Label1_1
        Label1(2) = Label1_2
        Label1(3) = Label1_3
        Label1(4) = Label1_4
        Label1(5) = Label1_5

        Label2(0) = Label2_0
        Label2(1) = Label2_1
        Label2(2) = Label2_2
        Label2(3) = Label2_3
        Label2(4) = Label2_4
        Label2(5) = Label2_5
    End Sub

    ''' <summary>
    ''' Turns off the strip's own item tooltips and shows the hovered button's text in a balloon on
    ''' ToolTip1 instead.
    ''' </summary>
    Private Sub ToolStrip1_MouseEnter_ToolTip(sender As Object, e As EventArgs) Handles tsExit.MouseEnter, TsHome.MouseEnter, tsBack.MouseEnter, tsNext.MouseEnter, TsPopup.MouseEnter
        ToolStrip1.ShowItemToolTips = False
        ToolTip1.AutoPopDelay = 5000
        ToolTip1.IsBalloon = True
        ToolTip1.SetToolTip(Me.ToolStrip1, sender.tooltiptext)        'ここでsenderはToolStripButtonになり、そのToolTipTextを参照できます
    End Sub

    Private Sub ToolStrip1_MouseMove(sender As Object, e As MouseEventArgs) Handles ToolStrip1.MouseMove
        'ボタン以外の上を通過しただけでツールチップが表示されるのを抑制する処理
        If Not TypeOf ToolStrip1.GetItemAt(e.Location) Is ToolStripButton Then
            ' Restores the item tooltips that the hover handler turned off and empties the balloon
            ' text.
            ToolStrip1.ShowItemToolTips = True
            ToolTip1.SetToolTip(Me.ToolStrip1, "")
        End If
    End Sub

    'ポップ中にツールチップの大きさを設定できる
    Private Sub ToolTip1_Popup(sender As Object, e As PopupEventArgs) Handles ToolTip1.Popup
        ' Every popup gets this fixed 500 by 50 size, whatever the length of its text.
        e.ToolTipSize = New Size(500, 50)
    End Sub
End Class
End Namespace
