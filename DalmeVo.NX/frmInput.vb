' Edits up to five entries stored under one two-part date key, each with its own text color. The
' caller sets Tuki and Hi before the form loads. Load builds the key, binds the five slots of text
' boxes and buttons, and fills them from TextArray and ColorArray after xmlDocReadSub. Any edit
' enables tsSave, which also serves as the unsaved-changes flag. SaveSub cleans the text, rejects
' duplicates, writes one tab-separated line through xmlDocWriteSub, refreshes fmAllList if it is
' open, saves the file and closes.
Option Explicit On

Imports LorraRia
Imports TRZR_Help.NX
Namespace DalmeVo.NX

Public Class frmInput

#Region "フィールド変数定義"

    ''' <summary>
    ''' Lookup key for both reading and writing, so Tuki and Hi must be set before the form loads.
    ''' </summary>
    Private MMDD As String
    ''' <summary>
    ''' The five-slot arrays are filled by controlArrayDefineSub. Each index matches the last
    ''' character of the designer control's name, which the shared handlers parse back into a slot
    ''' number.
    ''' </summary>
    Private TextBox1(4) As TextBox
    Private clearBtn(4) As Button
    Private ColorBtn(4) As Button

    Private tukiSave As Integer
    Private hiSave As Integer

#End Region

#Region "プロパティ"

    Public WriteOnly Property Tuki() As Integer
        Set(ByVal valueTuki As Integer)
            tukiSave = valueTuki
        End Set
    End Property

    Public WriteOnly Property Hi() As Integer
        Set(ByVal valueTuki As Integer)
            hiSave = valueTuki
        End Set
    End Property

#End Region

#Region "Load"

    Private Sub frmInput_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Call (New DarkMode).ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseMiddleColor2)
        Call CornerRoundSub(Me)

        ' Zero-padded, so Tuki 3 and Hi 7 give "03/07".
        MMDD = tukiSave.ToString("00") & "/" & hiSave.ToString("00")
        Label1.Text = MMDD

        ' Must run before the loop below, because the arrays hold Nothing until they are bound
        ' here.
        Call controlArrayDefineSub()    '次の段階でTextBox1,2,3のコントロール配列をままとめて定義する

        Dim i As Integer
        For i = 0 To 4
            clearBtn(i).Enabled = False
            ColorBtn(i).Enabled = False
            TextBox1(i).BackColor = If(DarkMode, BaseMiddleColor, Color.White)
        Next

        Call xmlDocReadSub(MMDD)   'なにはともあれファイルを読む
        ' When DataArray is Nothing, no entry exists for this key, so the boxes stay empty and
        ' their buttons stay disabled.
        If DataArray Is Nothing Then   '日付に該当するタグがないとき
        Else    'タグが存在するときの処理
            Dim UpperBound As Integer = TextArray.GetUpperBound(0)
            For i = 0 To UpperBound
                TextBox1(i).Text = TextArray(i).Trim
                ' ColorArray is indexed in parallel with TextArray, so element i holds the Win32
                ' color of text i.
                Dim ForeColor As Color = ColorTranslator.FromWin32(CInt(ColorArray(i)))
                ' Stored black is shown as white in dark mode. SaveSub turns white back into
                ' black, so the file never holds the dark-mode color.
                TextBox1(i).ForeColor = CType(IIf(DarkMode AndAlso ForeColor = Color.Black, Color.White, ForeColor), Color)
                clearBtn(i).Enabled = True
                ColorBtn(i).Enabled = True
            Next
        End If

        Me.BackColor = BaseLightColor
        Label3.Text = ""

        ' Setting Text above raised TextChanged, which enabled tsSave. Disabling it here makes
        ' freshly loaded data count as unchanged.
        tsSave.Enabled = False

    End Sub

    Public Sub frmInput_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Call (New Gradation).ControlGradation(Me, e.Graphics, BaseMiddleColor, BaseLightColor, SystemColors.Control, 3)
    End Sub

    Private Sub frmInput_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown

        TextBox1(0).Select()

    End Sub

#End Region

#Region "textboxにテキストが入力されたときの処理"

    Private Sub TextBox1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' "TextBox1_3" yields slot 3. This works only because every suffix is a single digit.
        Dim Slot As Integer = CInt(Strings.Right(CType(sender, TextBox).Name, 1))    '末尾一文字
        ' The clear and color buttons of a slot are usable only while its box has text.
        clearBtn(Slot).Enabled = CBool(IIf(CType(sender, TextBox).Text = "", False, True))
        ColorBtn(Slot).Enabled = clearBtn(Slot).Enabled
        tsSave.Enabled = True
        Label3.Text = ""
    End Sub

#End Region

#Region "消去ボタン"

    Private Sub clearBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Slot As Integer = CInt(Strings.Right(sender.name, 1))    '末尾一文字
        ' Clearing raises TextChanged, which disables this slot's buttons and marks the form as
        ' changed.
        TextBox1(Slot).Text = ""
    End Sub

#End Region

#Region "色ボタン"

    Private Sub ColorBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Slot As Integer = CInt(Strings.Right(sender.name, 1))    '末尾一文字
        Dim colorDlg As New ColorDialogClass(Color.Black)
        ' The color is applied and the form marked changed only when the dialog result equals OK.
        If colorDlg.ResultPro = CInt(DialogResult.OK) Then
            TextBox1(Slot).ForeColor = colorDlg.newColorPro
            tsSave.Enabled = True
        End If
    End Sub

#End Region

#Region "ツールストリップ"

    'mouseenter,leaveはフォーカスを失う対策
    Private Sub ToolStrip1_MouseEnter(sender As Object, e As EventArgs) Handles ToolStrip1.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub ToolStrip1_MouseLeave(sender As Object, e As EventArgs) Handles ToolStrip1.MouseLeave
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub ToolStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked
        Select Case e.ClickedItem.Name
            Case "tsExit"
                ' Asks for confirmation only when there are unsaved edits, with tsSave.Enabled
                ' acting as the dirty flag.
                If tsSave.Enabled Then
                    If MsgBox("入力したデータを無視して閉じてもいいですか？",
                              MsgBoxStyle.YesNo, "徒然Diary.NX") <> MsgBoxResult.Yes Then Exit Sub
                End If
                Me.Close()
            Case "tsSave"
                Call SaveSub()
        End Select
    End Sub

    'データを書き込む
    Private Sub SaveSub()

        'TextBox1の各要素にカンマが含まれているとsplit関数で誤作動が起きるのでその処理
        Dim i As Integer
        For i = 0 To 4
            ' Entries are joined with commas below, so a comma inside an entry would split it into
            ' two on reading. The markup characters that follow are replaced with full-width
            ' forms.
            TextBox1(i).Text = TextBox1(i).Text.Replace(",", ".")
            TextBox1(i).Text = TextBox1(i).Text.Replace("&", "＆")
            TextBox1(i).Text = TextBox1(i).Text.Replace("<", "＜")
            TextBox1(i).Text = TextBox1(i).Text.Replace(">", "＞").Trim    '最初と最後のスペース
        Next

        '入力されたものの中に同じ記念日・年中行事が存在するときの処理
        Dim j, k, ForeColorInt As Integer
        ' Compares each pair of non-empty slots once, with k starting after j. A duplicate shows
        ' the message and aborts before anything is written, and the form stays open.
        For j = 0 To 3
            If TextBox1(j).Text <> "" Then
                For k = j + 1 To 4
                    If TextBox1(k).Text <> "" Then
                        If TextBox1(j).Text = TextBox1(k).Text Then
                            Label3.Text = "同じ記念日・年中行事が入力されています"
                            Label3.ForeColor = CType(IIf(DarkMode, Color.Orange, Color.Red), Color)
                            Exit Sub
                        End If
                    End If
                Next
            End If
        Next

        'Str1,Str0は書き込みデータ１行を連結してゆくためのもの
        Dim Str1 As String = ""
        ' Only non-empty slots are joined, so "A", "", "B" give "A,B". The color loop skips the
        ' same slots, keeping both lists aligned position by position.
        For j = 0 To 4
            If TextBox1(j).Text.Length > 0 Then
                Str1 = CStr(IIf(Str1 = "", TextBox1(j).Text, Str1 & "," & TextBox1(j).Text))
            End If
        Next j
        Dim Str0 As String = ""
        For k = 0 To 4
            If TextBox1(k).Text.Length > 0 Then
                '文字色。読み込むとき有りなしチェックのため。
                ForeColorInt = ColorTranslator.ToWin32(CType(IIf(DarkMode AndAlso TextBox1(k).ForeColor = Color.White, Color.Black, TextBox1(k).ForeColor), Color))
                Str0 = CStr(IIf(Str0 = "", ForeColorInt, Str0 & "," & ForeColorInt))
            End If
        Next
        ' One record: texts, a tab, then colors, for example "A,B" + tab + "255,0".
        Dim strw As String = Str1 & vbTab & Str0

        '上書きをかける
        Call xmlDocWriteSub(MMDD, strw)

        '全件表示が開かれている場合、その編集を行う
        If fmAllList IsNot Nothing Then
            ' Keeps an open list view in step with the newly written entry before the file is
            ' saved.
            Call fmAllList.AllListEditSub()
            Call fmAllList.RowPositionSetsub()
        End If

        'XMLファイル保存
        Call XmlFileSaveSub()

        '入力画面を閉じる
        Me.Close()

    End Sub

#End Region

#Region "キーを抑止する"

    Private Sub frmInput_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
                              Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Return
                ' Enter saves only when there are changes. SuppressKeyPress stops the key from
                ' reaching the focused text box either way.
                If tsSave.Enabled Then Call SaveSub()
                e.SuppressKeyPress = True
            Case Keys.Escape
                Me.Close()
        End Select
    End Sub

#End Region

#Region "controlArray処理"

    Private Sub controlArrayDefineSub()


        TextBox1(0) = TextBox1_0
        TextBox1(1) = TextBox1_1
        TextBox1(2) = TextBox1_2
        TextBox1(3) = TextBox1_3
        TextBox1(4) = TextBox1_4
        Dim i As Integer
        For i = 0 To 4
            AddHandler TextBox1(i).TextChanged, AddressOf TextBox1_TextChanged
        Next

        clearBtn(0) = clearBtn_0
        clearBtn(1) = clearBtn_1
        clearBtn(2) = clearBtn_2
        clearBtn(3) = clearBtn_3
        clearBtn(4) = clearBtn_4
        Dim j As Integer
        For j = 0 To 4
            AddHandler clearBtn(j).Click, AddressOf clearBtn_Click
        Next

        ColorBtn(0) = ColorBtn_0
        ColorBtn(1) = ColorBtn_1
        ColorBtn(2) = ColorBtn_2
        ColorBtn(3) = ColorBtn_3
        ColorBtn(4) = ColorBtn_4
        Dim k As Integer
        For k = 0 To 4
            AddHandler ColorBtn(k).Click, AddressOf ColorBtn_Click
        Next

    End Sub

#End Region

#Region "ToolStripボタンにカーソルが来たときtooltiptext表示"
    '説明を表すtooltiptextをボタンごとに設定

    '全てのToolStripButtonを追跡する
    Private Sub ToolStrip1Button_MouseEnter(sender As Object, e As EventArgs) Handles tsExit.MouseEnter,
        tsSave.MouseEnter
        'ToolStripでのTooltipのサイズ変更ができない。ToolStrip以外のコンポーネントに表示させるために非表示に
        ToolStrip1.ShowItemToolTips = False
        ToolTip2.IsBalloon = True
        ToolTip2.AutoPopDelay = 5000
        ' Shows the hovered button's ToolTipText on ToolStrip1 itself, so that ToolTip2's Popup
        ' handler can resize it.
        Call ToolTip2.SetToolTip(ToolStrip1, sender.tooltiptext)
    End Sub

    Private Sub ToolStrip1_MouseMove(sender As Object, e As MouseEventArgs) Handles ToolStrip1.MouseMove
        'ToolStripの部分に戻ると非表示になる
        If ToolStrip1.GetItemAt(e.Location) IsNot tsExit AndAlso ToolStrip1.GetItemAt(e.Location) IsNot tsSave Then
            ToolStrip1.ShowItemToolTips = True
            Call ToolTip2.SetToolTip(ToolStrip1, "")
        End If
    End Sub

    Private Sub ToolTip2_Popup(sender As Object, e As PopupEventArgs) Handles ToolTip2.Popup
        'Tooptipのtextをチェックしてサイズを設定
        Using tipFont As New Font("メイリオ", 30)
            ' The tip is sized to its text measured in a 30-point font.
            e.ToolTipSize = TextRenderer.MeasureText(ToolTip2.GetToolTip(e.AssociatedControl), tipFont)
        End Using
    End Sub

#End Region

End Class
End Namespace
