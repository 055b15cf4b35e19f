' Shows a small dialog near the mouse cursor for entering or editing one keyword, prefilled from
' pKeyWord. The Save button trims the text and rejects an empty entry. It then removes line breaks
' and tabs, converts &, < and > to full-width forms, sets the save flag and closes the form. After
' the form closes, rKeyWord gives the final text and rSaveFlag tells whether Save closed it.
Option Explicit On
Option Strict On

Imports LorraRia
Namespace VelbeVan.NX

Public Class frmPhotoKeyWordInput
    ''' <summary>
    ''' Stays False until Shown runs, so setting the text during Load does not count as an edit, and
    ''' button clicks before the form is shown are ignored.
    ''' </summary>
    Private LoadSw As Boolean = False
    Private KeyWord As String
    ''' <summary>
    ''' Becomes True only after a successful save, which lets FormClosing skip its confirmation
    ''' prompt.
    ''' </summary>
    Private SaveFlag As Boolean
    Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub
    ''' <summary>更新目的のキーワード</summary>
    Public WriteOnly Property pKeyWord As String
        Set(value As String)
            KeyWord = value
        End Set
    End Property
    ''' <summary>入力されたキーワード</summary>
    Public ReadOnly Property rKeyWord As String
        Get
            ' Reads the text box directly, so after a save it returns the trimmed, converted text.
            rKeyWord = Me.TextBox1.Text
        End Get
    End Property
    ''' <summary>登録ボタンクリックによるフォームClose</summary>
    Public ReadOnly Property rSaveFlag As Boolean
        Get
            rSaveFlag = SaveFlag
        End Get
    End Property

    Private Sub frmPhotoKeyWordInput_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call (New DarkMode).ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)
        'カーソル位置より若干ずらした場所に表示する
        Me.Location = New Point(System.Windows.Forms.Cursor.Position.X - 100, System.Windows.Forms.Cursor.Position.Y)
        Me.BackColor = CType(IIf(DarkMode, BaseMiddleColor, BaseMiddleColor2), System.Drawing.Color)

        Me.TextBox1.Text = KeyWord
        ' A preset keyword enables Save at once; an empty one leaves Save off until the user
        ' types.
        SaveBtn.Enabled = CType(IIf(Me.TextBox1.Text = "", False, True), Boolean)

    End Sub

    Private Sub frmPhotoKeyWordInput_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown

        Me.TextBox1.Select()

        LoadSw = True

    End Sub

    Private Sub frmPhotoKeyWordInput_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Asks only when Save is enabled and no save has happened; answering No cancels the close.
        If SaveBtn.Enabled = True AndAlso SaveFlag = False AndAlso
           MsgBox("キーワードが更新済みです。登録せずに終了してもいいですか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question,
           "徒然Diary.NX") = MsgBoxResult.No Then
            e.Cancel = True
        End If

    End Sub

    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged
        If LoadSw = True Then
            SaveBtn.Enabled = True
        End If

    End Sub

    Private Sub CloseBtn_Click(sender As Object, e As EventArgs) Handles CloseBtn.Click
        If LoadSw = False Then Exit Sub
        SaveFlag = False
        Me.Close()

    End Sub

    Private Sub SaveBtn_Click(sender As Object, e As EventArgs) Handles SaveBtn.Click
        If LoadSw = False Then Exit Sub

        ' Trimming before the check means input made only of spaces is rejected.
        If Me.TextBox1.Text <> "" Then Me.TextBox1.Text = Me.TextBox1.Text.Trim
        If Me.TextBox1.Text.Trim = "" Then
            MsgBox("キーワードが入力されていません", MsgBoxStyle.Exclamation, "徒然Diary.NX")
            Me.SaveBtn.Enabled = False
            Me.TextBox1.Select()
            Exit Sub
        End If

        Me.TextBox1.Text = CrLfEtcConv(TextBox1.Text)

        SaveFlag = True

        Me.Close()

    End Sub

    ''' <summary>改行等の制御文字消去、記号文字の全角統一</summary>
    Private Function CrLfEtcConv(ByVal txt As String) As String

        'Textboxは改行不可で制御文字も最低限しか入力できない。それでも残ってるなら消去
        If txt <> "" Then
            txt = txt.Replace(ControlChars.CrLf, "").Replace(ControlChars.Cr, "").Replace(ControlChars.Lf, "").Replace(ControlChars.Tab, "")
        End If

        '記号文字の全角変換
        '書き込み時に変換
        If txt <> "" Then
            ' For example, "a<b&c" becomes "a＜b＆c".
            txt = txt.Replace("&", "＆").Replace("<", "＜").Replace(">", "＞")
        End If

        Return txt

    End Function


End Class
End Namespace
