' Shows one year as twelve small month calendars, so the user can see national holidays and open
' an editor for the holiday correction of a chosen day. Load builds the labels and grids, loads or
' creates the correction XML at hoseiXmlFile, and fills in the year choices. Picking a year
' refills the day numbers, colours the days (light green for holidays reported by
' LorraRia.KokuminSyukujitsu, pink for days that have a correction element) and rebuilds each
' month's tooltip list. Clicking a day opens frmIwaiInput modally, then refreshes the calendars
' and tooltips and saves the XML to file when updateSw is True. hoseiXmlPath must be set before
' the form loads, because loading reads and may create the file at that path.
Imports System.ComponentModel
Imports System.Drawing.FontFamily
Imports System.Windows.Forms.DataGridView
Imports System.Xml
Imports LorraRia
Namespace VelbeVan.NX

Public Class frmIwaiHosei

    ''' <summary>
    ''' One header label per month, index 0 for January through 11 for December; they are created in
    ''' GetudoAreaInitSub and positioned in DataGridViewInitSub.
    ''' </summary>
    Private yyLabel(11) As Label
    ''' <summary>
    ''' One 5x7 grid per month, index 0 to 11. Each grid's name ends in the two-digit index, and the
    ''' click and tooltip handlers read the month back from that suffix.
    ''' </summary>
    Private DataGridView1(11) As DataGridView

    ' frmIwaiInputへ渡すXmlパス
    Private hoseiXmlFile As String

    ' Xmlパスの接続
    WriteOnly Property hoseiXmlPath As String
        Set(ByVal value As String)
            ' Only stored here; HoseiXmlInitializeSub and xmlFileSaveSub read and write the file
            ' at this path.
            hoseiXmlFile = value
        End Set
    End Property

    '****************************************************
    '  フォームをロードする
    '****************************************************
    Private Sub frmIwaHosei_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' フォームの基本設定をする
        Call CommonInitializeSub(Me)

        ' 祝日Xmlの更新SWをOFF
        updateSw = False

        ' DarkMode状態の取得
        DarkMode = CBool(GetSetting("TALNOREL_Diary.NP", "StartUp", "DarkMode", "False"))

        Dim darkModeCtl As New LorraRia.DarkMode
        darkModeCtl.ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)

        ' グリーン色の目安としてLabel9の背景色指定
        Label9.BackColor = Color.LightGreen

        ' ピンク色の目安としてLabel5の背景色指定
        Label5.BackColor = Color.Pink

        '****************************************************
        '　年度ラベルを初期化
        '****************************************************
        Call GetudoAreaInitSub()

        '****************************************************
        '　祝日補正用Xmlを初期化
        '****************************************************
        Call HoseiXmlInitializeSub()

        '****************************************************
        '　カレンダーを表示するための対象年度を設定
        '****************************************************
        ComboBox1.Items.Add(Today.ToString("yyyy") + "年")
        ' Only the current year and the next year can be chosen; the handler later takes the first
        ' four characters of the chosen item as the year.
        ComboBox1.Items.Add(Today.AddYears(+1).ToString("yyyy") + "年")

        ' Clearing the text leaves no year selected, so the first DataGridViewEditSub call fills
        ' in generic day counts and disables every grid until a year is chosen.
        ComboBox1.Text = ""
        ' The grids must exist before DataGridViewEditSub fills them, and GetudoAreaInitSub must
        ' already have created yyLabel, because this call positions the labels.
        Call DataGridViewInitSub()
        Call DataGridViewEditSub()

        ' ツールチップ用設定
        ToolTip1.IsBalloon = True
        ToolTip1.ToolTipIcon = ToolTipIcon.Info
        ToolTip1.Active = True

    End Sub

    '****************************************************
    '　グラデーションを描く
    '****************************************************
    Public Sub Form1_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        Dim grad As New Gradation
        ' Repaints the form background as a gradient from BaseMiddleColor each time the form is
        ' painted.
        grad.ControlGradation(Me, e.Graphics, BaseMiddleColor, SystemColors.Control, SystemColors.Control, 3)
    End Sub

    Private Sub Panel1_Paint(sender As Object, e As PaintEventArgs) Handles Panel1.Paint
        Dim grad As New Gradation
        ' Panel1 gets its own gradient, drawn from BaseMiddleColor to BaseLightColor.
        grad.ControlGradation(sender, e.Graphics, BaseMiddleColor, BaseLightColor, SystemColors.Control, 1)
    End Sub

    '****************************************************
    '　フォームが表示された時の処理
    '****************************************************
    Private Sub frmIwaiHosei_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        ' Gives the year combo box the focus first, since the calendars stay disabled until a year
        ' is picked.
        ComboBox1.Select()

    End Sub

    '****************************************************
    '　フォームを閉じる時の処理
    '****************************************************
    Private Sub Form1_Closing(ByVal sender As Object,
                              ByVal e As CancelEventArgs) Handles Me.Closing

        ' 開いているヘルプフォームがあれば最初に閉じる
        For Each frm As Form In Application.OpenForms
            ' Only the first form named frmHelp is closed; leaving the loop right after Close
            ' stops the enumeration from going on over the collection that Close changes.
            If frm.Name = "frmHelp" Then
                frm.Close()
                Exit For
            End If
        Next

    End Sub


    '****************************************************
    '　Escでフォームを閉じる
    '****************************************************
    Private Sub frmIwaiHosei_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If

    End Sub


    '****************************************************
    '　ツールバーのボタン操作処理
    '****************************************************
    Private Sub ToolStrip1_MouseEnter(sender As Object, e As EventArgs) Handles tsExit.MouseEnter,
                                                                                tsHelp.MouseEnter
        ' The cursor changes only while it is over the Exit and Help buttons and goes back to the
        ' default on leave.
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub ToolStrip1_MouseLeave(sender As Object, e As EventArgs) Handles tsExit.MouseLeave,
                                                                                tsHelp.MouseLeave
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub ToolStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked

        ' Items are matched by control name, so renaming a button in the designer silently
        ' disables its action here.
        Select Case e.ClickedItem.Name

            Case "tsExit"

                Me.Close()

            Case "tsHelp"

                ' Help opens modeless with this form as owner, and Form1_Closing closes it when
                ' this form closes.
                Dim helpForm As New TRZR_Help.NX.frmHelp

                helpForm.cmdLinkAddress = "Hojo.htm#0030"
                helpForm.Show(Me)

        End Select

    End Sub

    '****************************************************
    '　対象年度が変更された時の処理
    '****************************************************
    Private SelNendo As String

    ''' <summary>
    ''' SelNendo holds the four-digit year from the combo text, for example "2025年" becomes "2025",
    ''' or an empty string when nothing is chosen; every calendar and tooltip routine keys off it.
    ''' </summary>
    Private Sub ComboBox1_SelectedValueChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedValueChanged

        If ComboBox1.Text = "" Then
            SelNendo = ""
        Else
            SelNendo = ComboBox1.Text.Substring(0, 4)
        End If

        ' Refills and recolours all twelve calendars for the new year before the tooltips are
        ' rebuilt from the same data.
        Call DataGridViewEditSub()

        Call SetToolTipSub()

    End Sub


    '****************************************************
    '　セルがクリックされた時の処理
    '****************************************************
    Private Sub DataGridView1_CellClick(ByVal sender As Object,
                                        ByVal e As DataGridViewCellEventArgs)

        Dim GetudEnd As Short

        ' The grid name ends in the zero-based month index, so "DataGridView1_03" gives 3 and the
        ' month becomes 3 + 1 = 4.
        GetudEnd = Microsoft.VisualBasic.Right(CType(sender, DataGridView).Name, 2)

        Dim val As String

        val = CType(sender, DataGridView).CurrentCell.Value

        ' Padding cells past the month's last day hold an empty string, so clicks on them open
        ' nothing but still refresh the calendars below.
        If val <> "" Then
            Dim InputForm As New frmIwaiInput

            ' Builds a date such as "2025/4/15" from the year, the one-based month and the clicked
            ' day number.
            InputForm.pSelDate = SelNendo + "/" + (GetudEnd + 1).ToString + "/" + val
            ' ShowDialog blocks until the input form closes, so the refresh and save below see
            ' whatever it changed in hoseiXmlDoc or updateSw.
            InputForm.ShowDialog()
            InputForm.Dispose()
        End If

        Call DataGridViewEditSub()

        Call SetToolTipSub()

        ' Writes the document to disk only if updateSw has been set to True; Load sets it to
        ' False.
        Call xmlFileSaveSub()

        ' 文字クリア
        CType(sender, DataGridView).ClearSelection()
        ' Clearing the current cell removes the highlight, so the same day can be clicked again
        ' and still be seen as unselected.
        CType(sender, DataGridView).CurrentCell = Nothing

    End Sub

    '****************************************************
    '　ラベルにマウスが乗った場合
    '****************************************************
    Private Sub DataGridView1_MouseEnter(sender As Object, e As EventArgs)

        ' Shows the grid's tooltip at its right edge (x = grid width, y = 0) as soon as the mouse
        ' enters, rather than waiting for the normal hover delay.
        ToolTip1.Show(ToolTip1.GetToolTip(sender), sender, sender.width, 0)

    End Sub

    Private Sub DataGridView1_MouseLeave(sender As Object, e As EventArgs)

        ToolTip1.Hide(sender)

    End Sub

    Private Sub ToolTip1_Popup(sender As Object, e As PopupEventArgs) Handles ToolTip1.Popup

        Dim GetudEnd As Integer

        ' Uses the same two-digit name suffix as the click handler, so index 0 gives the title
        ' "1月".
        GetudEnd = Microsoft.VisualBasic.Right(e.AssociatedControl.Name, 2)

        ToolTip1.ToolTipTitle = (GetudEnd + 1).ToString + "月"

    End Sub

    '****************************************************
    '　データグリッドビューの内容を変更する場合の処理
    '****************************************************
    Private Sub DataGridViewEditSub()

        Dim LastDay As Integer

        ' Each pass sets one month's label text, day numbers and cell colours.
        For i As Integer = 0 To 11

            yyLabel(i).Text = (i + 1).ToString

            ' A null SelNendo also compares equal to "" in VB, so this branch runs before any year
            ' has been chosen.
            If SelNendo = "" Then

                ' Without a year every month shows its greatest possible length, so February gets
                ' 29 days.
                Dim LastDayInt As Integer = 31

                If i + 1 = 2 Then
                    LastDayInt = 29
                End If
                If i + 1 = 4 Then
                    LastDayInt = 30
                End If
                If i + 1 = 6 Then
                    LastDayInt = 30
                End If
                If i + 1 = 9 Then
                    LastDayInt = 30
                End If
                If i + 1 = 11 Then
                    LastDayInt = 30
                End If

                ' LastDay is the zero-based cell index of the month's final day; for example, 31
                ' days gives 30.
                LastDay = LastDayInt - 1

            Else

                Dim dtGetudStrDate As Date
                Dim dtGetudEndDate As Date

                dtGetudStrDate = SelNendo + "/" + (i + 1).ToString + "/01"
                ' The last day is the first of the next month minus one day; for 2024/2/01 that is
                ' 2024/2/29, so LastDay = 28.
                dtGetudEndDate = dtGetudStrDate.AddMonths(1).AddDays(-1)

                LastDay = dtGetudEndDate.Day - 1

            End If

            ' カレンダーの内容を代入する
            For cal_i = 0 To DataGridView1(i).RowCount - 1

                For cal_j = 0 To DataGridView1(i).ColumnCount - 1

                    ' Cells fill row by row from index 0, with cell cal_i*7+cal_j holding day
                    ' cal_i*7+cal_j+1, so the columns are not weekdays. Five rows give 35 cells,
                    ' enough for 31 days, and the cells after LastDay are left blank.
                    DataGridView1(i).Rows(cal_i).Cells(cal_j).Value = IIf(cal_i * 7 + cal_j <= LastDay,
                                                                           cal_i * 7 + cal_j + 1, "")

                Next cal_j

            Next cal_i

            If SelNendo <> "" Then

                For k = 0 To LastDay

                    ' Each day's colour is first reset to the default, so colours left over from
                    ' the previously selected year do not stay.
                    DataGridView1(i).Rows(k \ 7).Cells(k Mod 7).Style.BackColor = DataGridView1(i).DefaultCellStyle.BackColor

                    ' A non-empty result means the library reports a national holiday on that
                    ' date.
                    Dim okiniHuda As String = New LorraRia.KokuminSyukujitsu(SelNendo + "/" +
                                                                           Format(i + 1, "00") +
                                                                           "/" + Format(k + 1, "00")).SyukujitsuPro

                    If okiniHuda <> "" Then

                        DataGridView1(i).Rows(k \ 7).Cells(k Mod 7).Style.BackColor = Color.LightGreen

                    End If

                    '****************************************************
                    '　国民の祝日の補正を行う
                    '****************************************************
                    hoseiXmlNode =
                        CType(hoseiXmlDoc.SelectSingleNode(
                                    "//祝日[@date='" +
                                    SelNendo +
                                    Format(i + 1, "00") +
                                    Format(k + 1, "00") + "']"
                                    ), XmlElement)

                    ' A correction element for the date, keyed as yyyyMMdd such as "20250429", is
                    ' coloured pink over the green, so it shows even on a library holiday.
                    If Not hoseiXmlNode Is Nothing Then

                        DataGridView1(i).Rows(k \ 7).Cells(k Mod 7).Style.BackColor = Color.Pink

                    End If

                Next k

            End If

            For l = 0 To 11

                ' The grids can be clicked only once a year is chosen.
                DataGridView1(l).Enabled = IIf(SelNendo = "", False, True)

            Next l

        Next i

    End Sub

    '****************************************************
    '　ラベルにマウスが乗った場合表示する説明を設定する
    '****************************************************
    Sub SetToolTipSub()

        Dim StrDate As Date
        Dim EndDate As Date

        Dim okiniHuda As String
        Dim okiniHuda_Moto As String

        ' Nothing is set while no year is selected, so each grid keeps whatever tooltip text it
        ' had.
        If SelNendo <> "" Then

            For gn = 1 To 12

                StrDate = SelNendo + "/" + gn.ToString + "/01"
                ' Same month-end calculation as in DataGridViewEditSub, so the inner loop covers
                ' the real number of days.
                EndDate = StrDate.AddMonths(1).AddDays(-1)

                ' Collects one line per holiday for this month; an empty result leaves the tooltip
                ' blank.
                okiniHuda = ""

                For cal_j = 1 To EndDate.Day

                    ' 国民の祝日の日付を読み込む
                    okiniHuda_Moto =
                        New LorraRia.KokuminSyukujitsu(SelNendo + "/" +
                                                     gn.ToString("00") + "/" +
                                                     cal_j.ToString("00")).SyukujitsuPro

                    ' ユーザーが補正した国民の祝日の日付を読み込む
                    Dim hoseiNode As XmlElement =
                        CType(hoseiXmlDoc.SelectSingleNode(
                                    "//祝日[@date='" +
                                    SelNendo +
                                    gn.ToString("00") +
                                    cal_j.ToString("00") + "']"
                                    ), XmlElement)

                    If Not hoseiNode Is Nothing Then

                        ' A correction element replaces the library's holiday name with its
                        ' trimmed text; if that text is empty, the day drops out of the list.
                        okiniHuda_Moto = hoseiNode.InnerText.Trim

                    End If

                    If okiniHuda_Moto <> "" Then

                        ' Each line reads like "4/29   name", with the month unpadded and the day
                        ' zero-padded.
                        okiniHuda += gn.ToString + "/" + cal_j.ToString("00") + "   " +
                                                okiniHuda_Moto + vbNewLine

                    End If

                Next cal_j

                ' The month number is not in the text because ToolTip1_Popup puts it in the title.
                Me.ToolTip1.SetToolTip(DataGridView1(gn - 1), okiniHuda)

            Next gn

        End If

    End Sub

    '****************************************************
    '　ユーザーが祝日の補正内容を変更した場合祝日Xmlを更新してファイルに書き込む
    '****************************************************
    Private Sub xmlFileSaveSub()

        ' Skipped entirely when nothing set updateSw, so simply viewing the calendars never
        ' rewrites the file.
        If updateSw = True Then

            Try
                If System.IO.File.Exists(hoseiXmlFile) Then
                    ' Resetting the attributes to Normal and then Archive drops a read-only flag,
                    ' so Save can overwrite the existing file.
                    System.IO.File.SetAttributes(hoseiXmlFile, System.IO.FileAttributes.Normal)
                    System.IO.File.SetAttributes(hoseiXmlFile, System.IO.FileAttributes.Archive)
                End If
                hoseiXmlDoc.Save(hoseiXmlFile)
            Catch ex As Exception
                ' A failed save is only reported; the in-memory document keeps the changes for the
                ' next save attempt.
                MsgBox("祝日の補正Xmlファイルの更新の際エラーが発生しました。" + vbNewLine +
                       vbNewLine +
                       ex.ToString,
                       MsgBoxStyle.Critical)
            End Try

        End If

    End Sub

    '****************************************************
    '　祝日の補正Xmlが存在しない場合は作成する
    '****************************************************
    Private Sub HoseiXmlInitializeSub()

        ' A fresh document each load, so nothing from an earlier session stays in memory.
        hoseiXmlDoc = New System.Xml.XmlDocument

        If Not IO.File.Exists(hoseiXmlFile) Then

            Try

                ' A missing file is created with an empty 補正Root element, so the later Load and
                ' the XPath lookups always have a root to work with.
                hoseiXmlDoc.LoadXml("<?xml version='1.0' encoding='shift_jis'?>" +
                                    "<補正Root></補正Root>")

                hoseiXmlDoc.Save(hoseiXmlFile)

            Catch ex As XmlException

                MsgBox("祝日の補正Xmlの初期化の際にエラーが発生しました。" + vbNewLine +
                       ex.ToString,
                       MsgBoxStyle.Critical,
                       "徒然Diary.NX")

                ' After a failed creation the load below is skipped, and hoseiXmlRoot is not
                ' assigned by this call.
                Exit Sub

            End Try

        End If

        Try
            hoseiXmlDoc.Load(hoseiXmlFile)

            ' hoseiXmlRoot is the root of the loaded document.
            hoseiXmlRoot = hoseiXmlDoc.DocumentElement
        Catch ex As Exception
            MsgBox("祝日の補正Xmlファィルが壊れているようです" + vbNewLine +
                   "補正データを加味しないで処理を進めます" + vbNewLine +
                   vbNewLine +
                   ex.ToString,
                   MsgBoxStyle.Exclamation,
                   "徒然Diary.NX")

            System.IO.File.SetAttributes(hoseiXmlFile, System.IO.FileAttributes.Normal)
            System.IO.File.SetAttributes(hoseiXmlFile, System.IO.FileAttributes.Archive)

            ' Deleting the unreadable file makes the next run of this routine take the
            ' missing-file branch and recreate an empty document.
            System.IO.File.Delete(hoseiXmlFile)

            hoseiXmlRoot = hoseiXmlDoc.DocumentElement
        End Try


    End Sub

    '****************************************************
    '　年度ラベルの初期化
    '****************************************************
    Private Sub GetudoAreaInitSub()

        For i = 0 To 11

            ' Labels are added to the form here but get their size and position later in
            ' DataGridViewInitSub.
            yyLabel(i) = New Label
            Me.Controls.Add(yyLabel(i))
            yyLabel(i).BackColor = BaseMiddleColor2
            ' Text colour follows the DarkMode setting read in Load, so that setting must be read
            ' before this routine runs.
            yyLabel(i).ForeColor = IIf(DarkMode, Color.White, Color.Black)
            yyLabel(i).BorderStyle = BorderStyle.FixedSingle
            yyLabel(i).TextAlign = ContentAlignment.MiddleCenter

            ' Create a new font family 
            Dim fontFamily1 As New FontFamily("Times New Roman")
            ' ボールドイタリック
            yyLabel(i).Font = New System.Drawing.Font(fontFamily1, 10, FontStyle.Bold Or FontStyle.Italic)
            yyLabel(i).Visible = True

        Next i

    End Sub

    '****************************************************
    '　カレンダーの初期化
    '****************************************************
    Private Sub DataGridViewInitSub()

        ' カレンダーの生成
        For cal_i = 0 To 11

            DataGridView1(cal_i) = New DataGridView
            DataGridView1(cal_i).Name = "DataGridView1_" + cal_i.ToString("00")
            ' Width matches BaseLabel so each grid lines up under its month label; the height 82
            ' holds five 16-pixel rows.
            DataGridView1(cal_i).Size = New Size(BaseLabel.Width, 82)
            DataGridView1(cal_i).Cursor = Cursors.Hand
            DataGridView1(cal_i).AllowUserToResizeColumns = False
            DataGridView1(cal_i).AllowUserToResizeRows = False
            DataGridView1(cal_i).ShowCellToolTips = False
            ' Cell background follows DarkMode; DataGridViewEditSub also resets each day to this
            ' default colour before applying holiday colours.
            DataGridView1(cal_i).DefaultCellStyle.BackColor = IIf(DarkMode, BaseMiddleColor, Color.White)
            DataGridView1(cal_i).DefaultCellStyle.ForeColor = IIf(DarkMode, Color.White, Color.Black)
            Me.Controls.Add(DataGridView1(cal_i))
            ' Five rows of seven columns give 35 cells, enough for the longest month.
            DataGridView1(cal_i).RowCount = 5
            DataGridView1(cal_i).ColumnCount = 7

            ' single lineタイプ
            DataGridView1(cal_i).AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
            ' スクロールバーを表示しない
            DataGridView1(cal_i).ScrollBars = ScrollBars.None

            '****************************************************
            '　カレンダーの列を編集する
            '****************************************************
            ' 列ヘッダーを見えないようにする
            DataGridView1(cal_i).ColumnHeadersVisible = False

            ' 各列の幅をGrid幅に自動調節する
            For cal_j = 0 To DataGridView1(cal_i).ColumnCount - 1

                DataGridView1(cal_i).Columns(cal_j).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                ' Equal fill weights give the seven columns equal shares of the grid width.
                DataGridView1(cal_i).Columns(cal_j).FillWeight = 10

            Next cal_j

            '****************************************************
            '　カレンダーの行を編集する
            '****************************************************
            ' 行ヘッダーを見えないようにする
            DataGridView1(cal_i).RowHeadersVisible = False
            DataGridView1(cal_i).RowsDefaultCellStyle.Font = New Font("Arial", 9)

            ' 各行の高さを16にする
            For cal_j = 0 To DataGridView1(cal_i).RowCount - 1

                ' Five rows of 16 pixels fit within the fixed grid height, with scroll bars
                ' hidden.
                DataGridView1(cal_i).Rows(cal_j).Height = 16

            Next cal_j

            '****************************************************
            '　カレンダーのセル境界線を編集する
            '****************************************************
            ' None（無し）に設定する
            DataGridView1(cal_i).CellBorderStyle = DataGridViewCellBorderStyle.None

            '****************************************************
            '　セルの表示位置を編集する
            '****************************************************
            ' セルのテキスト表示を中央ぞろえにする
            For cal_j = 0 To DataGridView1(cal_i).ColumnCount - 1

                DataGridView1(cal_i).Columns(cal_j).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            Next cal_j

            ' ソート機能を無効にする
            For cal_j = 0 To DataGridView1(cal_i).ColumnCount - 1

                DataGridView1(cal_i).Columns(cal_j).SortMode = DataGridViewColumnSortMode.NotSortable

            Next cal_j

            ' セルは単一選択する
            DataGridView1(cal_i).SelectionMode = DataGridViewSelectionMode.CellSelect
            ' Clearing the selection keeps a day from appearing selected when the grid is first
            ' shown.
            DataGridView1(cal_i).ClearSelection()

            ' イベントハンドラを追加する
            AddHandler DataGridView1(cal_i).CellClick, AddressOf DataGridView1_CellClick
            ' The enter and leave handlers show and hide the per-month holiday tooltip.
            AddHandler DataGridView1(cal_i).MouseEnter, AddressOf DataGridView1_MouseEnter
            AddHandler DataGridView1(cal_i).MouseLeave, AddressOf DataGridView1_MouseLeave
            ' Mono sizes Fill columns one by one as each is set (six come out a few pixels wide); a layout
            ' pass shares the width out again.
            DataGridView1(cal_i).PerformLayout()

        Next cal_i

        '****************************************************
        '　カレンダーの位置を設定する
        '****************************************************
        yyLabel(0).Width = DataGridView1(0).Width
        ' January's label takes BaseLabel's height and position; every other label and grid is
        ' placed relative to it.
        yyLabel(0).Height = BaseLabel.Height
        yyLabel(0).Left = BaseLabel.Left
        yyLabel(0).Top = BaseLabel.Top

        ' 1月のカレンダー
        DataGridView1(0).Left = yyLabel(0).Left
        DataGridView1(0).Top = yyLabel(0).Bottom + 1

        ' 2月以降の位置
        For gegetu_i = 0 To 2

            For gegetu_j = 0 To 3

                ' The calendars form 3 rows of 4 months; gn = row*4 + column, for example row 1,
                ' column 2 gives gn = 6, which is July.
                Dim gn As Integer = gegetu_i * 4 + gegetu_j

                ' gn = 0 is January, already placed above.
                If gn > 0 Then

                    yyLabel(gn).Width = yyLabel(0).Width
                    yyLabel(gn).Height = yyLabel(0).Height

                    If gegetu_j = 0 Then

                        yyLabel(gn).Left = yyLabel(0).Left
                        DataGridView1(gn).Left = yyLabel(0).Left

                    Else

                        ' Each month after the first in a row sits 4 pixels to the right of the
                        ' previous label, with its grid directly below.
                        yyLabel(gn).Left = yyLabel(gn - 1).Right + 4
                        DataGridView1(gn).Left = yyLabel(gn).Left

                    End If

                    If gegetu_i = 0 Then

                        yyLabel(gn).Top = yyLabel(0).Top
                        DataGridView1(gn).Top = DataGridView1(0).Top

                    Else

                        ' Rows after the first start 4 pixels below the grid four months earlier;
                        ' for example, May's label goes under January's grid.
                        yyLabel(gn).Top = DataGridView1(gn - 4).Bottom + 4
                        DataGridView1(gn).Top = yyLabel(gn).Bottom + 1

                    End If

                    yyLabel(gn).Visible = True
                    DataGridView1(gn).Visible = True

                End If

            Next gegetu_j

        Next gegetu_i

    End Sub

    '*****************************************************************************************************
    '   ToolStrip1のボタンの上にカーソルが乗った時の処理
    '*****************************************************************************************************

    Private Sub ToolStrip1Button_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsExit.MouseEnter, tsHelp.MouseEnter

        ' Turns off the strip's own item tooltips while over Exit or Help, so only the balloon
        ' from ToolTip2 shows the button's ToolTipText.
        ToolStrip1.ShowItemToolTips = False
        ToolTip2.IsBalloon = True
        ToolTip2.AutoPopDelay = 5000
        ToolTip2.SetToolTip(ToolStrip1, sender.tooltiptext)

    End Sub

    Private Sub ToolStrip1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ToolStrip1.MouseMove

        ' Outside both buttons, the strip's own item tooltips come back and ToolTip2's text is
        ' cleared.
        If ToolStrip1.GetItemAt(e.Location) IsNot tsExit AndAlso ToolStrip1.GetItemAt(e.Location) IsNot tsHelp Then
            ToolStrip1.ShowItemToolTips = True
            ToolTip2.SetToolTip(ToolStrip1, "")
        End If

    End Sub

    Private Sub ToolTip2_Popup(sender As Object, e As PopupEventArgs) Handles ToolTip2.Popup

        ' Every ToolTip2 balloon is forced to 500x50 pixels whatever its text.
        e.ToolTipSize = New Drawing.Size(500, 50)

    End Sub

End Class
End Namespace
