' Lets the user pick a weekday and, for every date with that weekday in the year passed in through
' TonenLink, add a holiday entry or remove an existing one in the holiday XML document. Load fills
' the combo box, shapes the window into a rounded region and places it above the cursor. Shown
' then sets LoadSw. Save becomes enabled only after both a weekday and one of the two option
' buttons are chosen. TonenLink must be set before the form loads, because Load displays the year
' and goSaveSub builds its start date from it.
Imports LorraRia
Imports System.Xml
Imports System.Drawing.Drawing2D
Namespace GarroNor.NX


Partial Friend Class frmHolidayWeek
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Stays False until Shown, so selection and check events raised while the form is being built
    ''' do not enable saving.
    ''' </summary>
    Dim LoadSw As Boolean = False
    Dim Tonen As String         '当年度
    ''' <summary>
    ''' Diameter in pixels of the arcs that round each corner of the window region.
    ''' </summary>
    Dim XY As Integer = 25

    Private Sub frmHolidayWeek_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call New DarkMode().ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)
        Frame1.Text = Tonen                                     '使用年度を表示する

        ComboBox1.Items.Add("日曜日")
        ComboBox1.Items.Add("月曜日")
        ComboBox1.Items.Add("火曜日")
        ComboBox1.Items.Add("水曜日")
        ComboBox1.Items.Add("木曜日")
        ComboBox1.Items.Add("金曜日")
        ComboBox1.Items.Add("土曜日")
        tsSave.Enabled = False
        Call RegionCreateSub()

        '　表示位置をマウスの位置にする
        Me.Location = New Point(System.Windows.Forms.Cursor.Position.X - Me.Width / 2, System.Windows.Forms.Cursor.Position.Y - Me.Height - 20)

    End Sub

    Public Sub frmHolidayWeek_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        '枠取り及び背景色の設定
        Dim Gra As New Gradation
        Call Gra.ControlGradation(Me, e.Graphics, BaseMiddleColor, BaseLightColor, System.Drawing.SystemColors.Control, 3)
    End Sub

    Private Sub frmHolidayWeek_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        LoadSw = True
    End Sub

    Private Sub Form1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        If e.KeyCode = Keys.Escape Then Me.Close()

    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        If LoadSw Then
            If ComboBox1.Text <> "選択して下さい" Then
                ' Saving needs a real weekday plus an add or remove choice; the placeholder text
                ' is excluded.
                If Option1.Checked = True OrElse Option2.Checked = True Then tsSave.Enabled = True
            End If
        End If
    End Sub

    Private Sub Option1_CheckedChanged(sender As Object, e As EventArgs) Handles Option1.CheckedChanged, Option2.CheckedChanged
        If LoadSw Then
            If sender.Checked = True Then
                If ComboBox1.Text <> "選択して下さい" Then tsSave.Enabled = True
            End If
        End If
    End Sub

    Private Sub ToolStrip1_MouseEnter(sender As Object, e As EventArgs) Handles tsSave.MouseEnter, tsClose.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub ToolStrip1_MouseLeave(sender As Object, e As EventArgs) Handles tsSave.MouseLeave, tsClose.MouseLeave
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub ToolStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked

        Select Case e.ClickedItem.Name
            Case "tsSave"
                Call goSaveSub()

            Case "tsClose"
                Me.Close()

        End Select

    End Sub

    Private Sub goSaveSub()
        Dim Dow As Integer       '曜日           
        ' These numbers match what Weekday returns with Sunday as the first day, so Sunday is 1
        ' and Saturday is 7. Any other text leaves Dow at 0, and then no date matches.
        Select Case ComboBox1.Text
            Case "日曜日" : Dow = 1
            Case "月曜日" : Dow = 2
            Case "火曜日" : Dow = 3
            Case "水曜日" : Dow = 4
            Case "木曜日" : Dow = 5
            Case "金曜日" : Dow = 6
            Case "土曜日" : Dow = 7
        End Select

        Dim BD As Date                                              '起算日
        Dim xmlElementX As XmlElement

        ' The string is converted implicitly to a Date, so Tonen must hold a year that parses this
        ' way.
        BD = Tonen & "/1/1"                             '当年度の期首を求める
        ' Walks one day at a time through the whole year and stops on reaching 1 January of the
        ' next year. A 365-day year visits 52 or 53 dates of the chosen weekday.
        Do
            If Weekday(BD, FirstDayOfWeek.Sunday) = Dow Then

                ' The date is formatted without zero padding, so only entries stored in that same
                ' form are found.
                xmlElementX = xmlHoDoc.SelectSingleNode("//休日[@date='" & BD.ToString("yyyy/M/d") & "']")
                If xmlElementX Is Nothing Then              '未登録ならば登録する
                    If Option1.Checked = True Then
                        ' Option1 adds a date only when no entry exists yet, so existing entries
                        ' are never duplicated.
                        Call fmHolidayMain.HolidayElementWriteSub(BD)
                    End If
                Else                                        '登録してあれば
                    If Option2.Checked = True Then
                        ' RemoveChild only succeeds if the element is a direct child of xmlHoRoot.
                        Call xmlHoRoot.RemoveChild(xmlElementX)     '削除する
                    End If
                End If
            End If
            BD = BD.AddDays(1)
        Loop Until BD.Month = 1 And BD.Day = 1
        Me.Close()

    End Sub

    Private Sub RegionCreateSub()

        Using aPath As New GraphicsPath()
            aPath.StartFigure()
            '各辺及び角を定義するために、円弧を追加する。
            aPath.AddArc(New Rectangle(0, 0, XY, XY), 180, 90)                              '左上角
            ' The bottom arcs are raised by 2 pixels. The region uses the size at load time and is
            ' not rebuilt if the form is resized.
            aPath.AddArc(New Rectangle(Me.Width - XY, 0, XY, XY), -90, 90)                  '右上角
            aPath.AddArc(New Rectangle(Me.Width - XY, Me.Height - XY - 2, XY, XY), 0, 90)   '右下角
            aPath.AddArc(New Rectangle(0, Me.Height - XY - 2, XY, XY), 90, 90)              '左下角
            aPath.CloseFigure()
            '　フォームに領域として取り込む
            Me.Region = New Region(aPath)       '角の丸いバー
        End Using

    End Sub

    ''' <summary>
    ''' Runs together with the MouseEnter handler above. It turns off the strip's own item tooltips
    ''' and shows the hovered button's ToolTipText as a balloon, read late-bound from sender.
    ''' </summary>
    Private Sub ToolStrip1Button_MouseEnter(sender As Object, e As EventArgs) Handles tsSave.MouseEnter, tsClose.MouseEnter
        '機能：ツールストリップのボタンにマウスが入ったときの処理
        ToolStrip1.ShowItemToolTips = False                 'ツールストリップ標準のヒントを表示するか(ToolTip1)
        ToolTip1.AutoPopDelay = 5000				            'ヒントを表示する時間
        ToolTip1.IsBalloon = True
        ToolTip1.SetToolTip(ToolStrip1, sender.tooltiptext)	'ヒントの内容
    End Sub

    Private Sub ToolStrip1_MouseMove(sender As Object, e As MouseEventArgs) Handles ToolStrip1.MouseMove
        '機能：ツールストリップにマウスが乗ったときの処理
        If ToolStrip1.GetItemAt(e.Location) IsNot tsSave AndAlso ToolStrip1.GetItemAt(e.Location) IsNot tsClose Then
            ToolStrip1.ShowItemToolTips = True
            ToolTip1.SetToolTip(ToolStrip1, "")   'ヒントの内容
        End If
    End Sub

    Private Sub ToolTip1_Popup(sender As Object, e As PopupEventArgs)
        e.ToolTipSize = New Size(500, 50)                       'ヒントのウィンド仕様
    End Sub

    ''' <summary>
    ''' Write-only; it supplies the year string that Load and goSaveSub depend on.
    ''' </summary>
    Public WriteOnly Property TonenLink As String
        Set(value As String)
            Tonen = value
        End Set
    End Property
End Class
End Namespace
