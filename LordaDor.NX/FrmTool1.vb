' A small tool window adjusts the zoom level of either the popup view or the favorite view with a
' trackbar, applies each change live, and saves it on request. ArgFormType must be set before the
' form loads, because Load uses it to pick which shared zoom variable (PopZoomHi or FavZoomHi)
' seeds the trackbar. Once the form is Shown, each trackbar move writes that shared variable,
' redraws the target form through TopicsAndHonbunEditSub, and enables SaveBtn. SaveBtn doubles as
' the unsaved-changes flag that Closing checks. The window is clipped to a rounded shape with a
' pointer tab and paints its own shadow lines.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports LorraRia
Namespace LordaDor.NX

Public Class FrmTool1
    ''' <summary>
    ''' Setting TrackBar1.Value during Load raises ValueChanged. This flag stays False until Shown,
    ''' so that early event neither redraws the target form nor marks the setting as changed.
    ''' </summary>
    Private LoadSw As Boolean = False
    ''' <summary>
    ''' Only "Popup" and "Favorite" are handled. Any other value leaves the trackbar at its designer
    ''' value and makes both Save and the trackbar do nothing.
    ''' </summary>
    Private FormType As String

    WriteOnly Property ArgFormType() As String
        Set(ByVal value As String)
            FormType = value
        End Set
    End Property

    Private Sub FrmTool1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim DarkObj1 = New DarkMode
        DarkObj1.ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseMiddleColor2)

        ' Centres the window on the cursor, shifted 20 px right, with its bottom edge 20 px above
        ' the cursor. For example, Width 300 and cursor X 500 give a left edge of 370.
        Me.Location = New Point(Cursor.Position.X - Me.Width \ 2 + 20, Cursor.Position.Y - Me.Height - 20)
        RegionSetSub()

        Me.BackColor = BaseLightColor
        TrackBar1.BackColor = BaseLightColor

        Select Case FormType
            Case "Popup"
                TrackBar1.Value = PopZoomHi
                ' The label shows the stored value divided by ten, so 12 is shown as "1.2".
                Label4.Text = CSng(PopZoomHi * 0.1).ToString("0.0")
            Case "Favorite"
                TrackBar1.Value = FavZoomHi
                Label4.Text = CSng(FavZoomHi * 0.1).ToString("0.0")
        End Select

        SaveBtn.Enabled = False
        CancelBtn.Enabled = True
    End Sub

    Private Sub FrmTool1_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        ShadowPaintSub(e)
    End Sub

    Private Sub FrmTool1_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        LoadSw = True
    End Sub

    Private Sub FrmTool1_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
        If SaveBtn.Enabled Then
            If MsgBox("更新されていない設定があります。終了しても良いですか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "徒然Diary.NX") = MsgBoxResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub RegionSetSub()
        Dim r1 = 25
        Dim gp As GraphicsPath = New GraphicsPath()

        gp.StartFigure()
        ' The bottom-right arc's rectangle is raised by r1, so the body ends r1 above the form's
        ' bottom edge. The two lines after it cut a tab from x=100 down to (75, Height) and back
        ' up, which fills that last r1 strip.
        gp.AddArc(New Rectangle(0, 0, r1, r1), 180, 90)
        gp.AddArc(New Rectangle(Me.Width - r1, 0, r1, r1), -90, 90)
        gp.AddArc(New Rectangle(Me.Width - r1, Me.Height - r1 - r1, r1, r1), 0, 90)

        gp.AddLine(r1 * 4, Me.Height - r1, r1 * 3, Me.Height)

        gp.AddLine(r1 * 3, Me.Height, r1 * 3, Me.Height - r1)

        gp.AddArc(New Rectangle(0, Me.Height - r1 - r1, r1, r1), 90, 90)
        gp.CloseFigure()

        'フォームを指定された形にする
        Dim rgn As Region = New Region(gp)
        Me.Region = rgn

        'リソースを解放する
        ' Not disposed: Mono paints with the Region object the control was given.

        gp.Dispose()

    End Sub

    Private Sub ShadowPaintSub(ByRef e As PaintEventArgs)
        Dim r1 = 25
        With e.Graphics
            Dim Pen2 As Pen = New Pen(Color.FromArgb(88, 88, 88), 3)

            ' Shadow strokes run 2 px inside the clipped bottom and right edges, including the
            ' slanted side of the tab.
            .DrawLine(Pen2, 0, Me.Height - r1 - 2, r1 * 3, Me.Height - r1 - 2)
            .DrawLine(Pen2, r1 * 3 - 2, Me.Height, r1 * 4 - 1, Me.Height - r1 - 2)
            .DrawLine(Pen2, r1 * 4 - 1, Me.Height - r1 - 2, Me.Width - CInt(r1 / 2), Me.Height - r1 - 2)
            .DrawArc(Pen2, Me.Width - r1 - 1, Me.Height - r1 - r1 - 1, r1 - 1, r1 - 1, 0, 90)
            .DrawLine(Pen2, Me.Width - 2, Me.Height - r1 - 1, Me.Width - 2, 0)

            Pen2.Dispose()
            Pen2 = Nothing

            ' e.Graphics is not disposed here: Mono paints on with it after the handler.
        End With
    End Sub

    Private Sub CloseBtn_Click(sender As Object, e As EventArgs) Handles CancelBtn.Click
        Me.Close()
    End Sub

    Private Sub SaveBtn_Click(sender As Object, e As EventArgs) Handles SaveBtn.Click
        Select Case FormType
            Case "Popup"
                ' Saves the shared variable, which was already updated live, rather than reading
                ' the trackbar. Disabling SaveBtn before closing stops Closing from asking for
                ' confirmation.
                SaveSetting("TALNOREL_Diary.NP", "Popup", "PopZoomHi", PopZoomHi.ToString)
                SaveBtn.Enabled = False
                Me.Close()
            Case "Favorite"
                SaveSetting("TALNOREL_Diary.NP", "Favorite", "FavZoomHi", FavZoomHi.ToString)
                SaveBtn.Enabled = False
                Me.Close()
        End Select
    End Sub

    Private Sub TrackBar1_ValueChanged(sender As Object, e As EventArgs) Handles TrackBar1.ValueChanged
        If LoadSw = False Then Exit Sub

        Select Case FormType
            Case "Popup"
                PopZoomHi = TrackBar1.Value
                Label4.Text = CSng(PopZoomHi * 0.1).ToString("0.0")

                ' The status label is cleared, then the popup's content is rebuilt at the new zoom
                ' for the current tab index.
                FmPopup.TsLabel2.Text = ""
                Call TopicsAndHonbunEditSub(FmPopup.PopupDate, curTabIdx, FmPopup.Panel1, FmPopup.GroupBox1, FmPopup.RichTextBox2, FmPopup.RichTextBox1, PopZoomHi, FmPopup.TsLabel2)

                FmPopup.Invalidate()

                SaveBtn.Enabled = True
                SaveBtn.Select()

            Case "Favorite"
                FavZoomHi = TrackBar1.Value
                Label4.Text = CSng(FavZoomHi * 0.1).ToString("0.0")

                FmFavorite.TsLabel1.Text = ""
                ' The favorite view is rebuilt from FavDate and its own page index, and only
                ' Panel4 is repainted instead of the whole form.
                Call TopicsAndHonbunEditSub(FavDate, FmFavorite.FavPage, FmFavorite.Panel6, FmFavorite.GroupBox1, FmFavorite.RichTextBox2, FmFavorite.RichTextBox1, FavZoomHi, FmFavorite.TsLabel1)

                FmFavorite.Panel4.Invalidate()

                SaveBtn.Enabled = True
                SaveBtn.Select()
        End Select

    End Sub


End Class
End Namespace
