' Shows a small dialog for editing one face mark, its reading and the mark's text colour. The
' caller sets the p properties before showing it. Load copies those values into the two text
' boxes. After the dialog closes, the caller reads the r properties and checks rSaveFlag to tell a
' save from a cancel. LoadSw stays False until Shown has run, so filling the boxes does not enable
' SaveBtn. SaveBtn.Enabled also serves as the unsaved-edits marker that FormClosing checks.
Imports LorraRia
Namespace VelbeVan.NX

Public Class frmFaceMarkInput
    Dim LoadSw As Boolean = False

    Private FaceMark As String
    Private FaceYomi As String

    Private FaceColor As Color

    ''' <summary>
    ''' Becomes True only after a save passes validation; CloseBtn sets it back to False.
    ''' </summary>
    Private SaveFlag As Boolean

    Public WriteOnly Property pFaceMark As String
        Set(value As String)
            FaceMark = value
        End Set
    End Property
    Public WriteOnly Property pFaceYomi As String
        Set(value As String)
            FaceYomi = value
        End Set
    End Property
    Public WriteOnly Property pFaceColor As Color
        Set(value As Color)
            FaceColor = value
        End Set
    End Property

    ''' <summary>
    ''' Reads the box directly, so after a save it returns the trimmed and converted text.
    ''' </summary>
    Public ReadOnly Property rFaceMark As String
        Get
            Return TextBox1.Text
        End Get
    End Property
    Public ReadOnly Property rFaceYomi As String
        Get
            Return TextBox2.Text
        End Get
    End Property
    Public ReadOnly Property rFaceColor As Color
        Get
            ' In dark mode black is shown white; the colour handed back is black.
            Return CType(IIf(DarkMode AndAlso TextBox1.ForeColor.ToArgb = Color.White.ToArgb, Color.Black, TextBox1.ForeColor), Color)
        End Get
    End Property
    Public ReadOnly Property rSaveFlag As Boolean
        Get
            Return SaveFlag
        End Get
    End Property


#Region "フォーム関連"
    Private Sub frmFaceMarkInput_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim cDarkMode As New DarkMode

        cDarkMode.ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)

        ' Places the dialog's top-left corner at the mouse pointer.
        Me.Location = New Point(Cursor.Position.X, Cursor.Position.Y)

        Me.BackColor = CType(IIf(DarkMode, BaseMiddleColor, BaseMiddleColor2), Color)

        TextBox1.Text = FaceMark
        TextBox2.Text = FaceYomi

        ' In dark mode black text is shown as white to stay readable; rFaceColor turns it back.
        TextBox1.ForeColor = CType(IIf(DarkMode AndAlso FaceColor = Color.Black, Color.White, FaceColor), Color)

        ' In dark mode the swatches use lighter shades, and ColorBtn1 shows white in place of
        ' black.
        ColorBtn1.BackColor = CType(IIf(DarkMode, Color.White, Color.Black), Color)
        ColorBtn2.BackColor = Color.Red
        ColorBtn3.BackColor = CType(IIf(DarkMode, Color.LimeGreen, Color.Green), Color)
        ColorBtn4.BackColor = CType(IIf(DarkMode, Color.Aqua, Color.Blue), Color)



        SaveBtn.Enabled = False
    End Sub
    ''' <summary>
    ''' Puts focus on the first empty box; if both are filled, focus is left where the form puts it.
    ''' </summary>
    Private Sub frmFaceMarkInput_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        If TextBox1.Text = "" Then
            TextBox1.Select()
        ElseIf TextBox2.Text = "" Then
            TextBox2.Select()
        End If

        LoadSw = True
    End Sub
    ''' <summary>
    ''' Asks only when something was edited and not saved; answering No keeps the dialog open.
    ''' </summary>
    Private Sub frmFaceMarkInput_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If SaveBtn.Enabled AndAlso Not SaveFlag Then
            If MsgBox("顔文字か読みのいずれかが更新済みです。登録せずに終了してもいいですか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "徒然Diary.NX") = MsgBoxResult.No Then
                e.Cancel = True
            End If

        End If
    End Sub
    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged
        If LoadSw Then
            SaveBtn.Enabled = True
        End If
    End Sub
    Private Sub TextBox2_TextChanged(sender As Object, e As EventArgs) Handles TextBox2.TextChanged
        If LoadSw Then
            SaveBtn.Enabled = True
        End If
    End Sub
    Private Sub CloseBtn_Click(sender As Object, e As EventArgs) Handles CloseBtn.Click
        If LoadSw Then
            SaveFlag = False
            Me.Close()
        End If
    End Sub
    Private Sub SaveBtn_Click(sender As Object, e As EventArgs) Handles SaveBtn.Click
        If LoadSw Then
            ' Text made only of spaces trims to an empty string and then fails the check below.
            If TextBox1.Text <> "" Then
                TextBox1.Text = TextBox1.Text.Trim
            End If

            If TextBox2.Text <> "" Then
                TextBox2.Text = TextBox2.Text.Trim
            End If

            If TextBox1.Text = "" OrElse TextBox2.Text = "" Then
                MsgBox("顔文字と読みが正しく入力されていません", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "徒然Diary.NX")
                ' Turning SaveBtn off means closing now skips the question unless the user edits
                ' again.
                SaveBtn.Enabled = False
                If TextBox1.Text = "" Then
                    TextBox1.Select()
                    Exit Sub
                End If
                If TextBox2.Text = "" Then
                    TextBox2.Select()
                    Exit Sub
                End If
            Else
                ' Conversion runs only after both values pass the check, so what the caller reads
                ' is already converted.
                TextBox1.Text = CrLfEtcConv(TextBox1.Text)
                TextBox2.Text = CrLfEtcConv(TextBox2.Text)

                SaveFlag = True
                Me.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Removes CR, LF and tab characters and swaps &amp;, &lt; and &gt; for their full-width forms,
    ''' so "a&lt;b" becomes "a＜b". Empty input comes back unchanged.
    ''' </summary>
    Private Function CrLfEtcConv(txt As String) As String

        If txt <> "" Then
            txt = txt.Replace(ControlChars.CrLf, "").Replace(ControlChars.Cr, "").Replace(ControlChars.Lf, "").Replace(ControlChars.Tab, "")
        End If

        If txt <> "" Then
            txt = txt.Replace("&", "＆").Replace("<", "＜").Replace(">", "＞")
        End If

        Return txt

    End Function
#End Region

    ''' <summary>
    ''' Copies the clicked button's back colour to the mark's text. In dark mode ColorBtn1 gives
    ''' white, which rFaceColor hands back as black.
    ''' </summary>
    Private Sub ColorBtn_Click(sender As Object, e As EventArgs) Handles ColorBtn1.Click, ColorBtn2.Click, ColorBtn3.Click, ColorBtn4.Click
        If LoadSw Then

            TextBox1.ForeColor = CType(IIf(DarkMode AndAlso CType(sender, Button).BackColor = Color.Black, Color.White, CType(sender, Button).BackColor), Color)

            SaveBtn.Enabled = True
        End If
    End Sub
End Class
End Namespace
