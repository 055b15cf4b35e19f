' Lets the user pick a year and month from two grids and returns the choice as a "yyyy/MM" string.
' The caller must set the year range and the current year-month through the write-only properties
' before the form loads, because Load reads them to fill and preselect the grids. Clicking a month
' or double-clicking a year builds the result and closes the form. Cancelling through closeBtn
' leaves the result empty. The caller reads newYYMMLink afterwards.
Option Explicit On

Imports LorraRia
Namespace JaldaZa.NX

Public Class frmYMSelect
    ''' <summary>
    ''' Year bounds arrive as strings and are implicitly converted to Integer; Load sizes the year
    ''' grid from them.
    ''' </summary>
    Private cmdFirstYY As Integer
    Private cmdEndYY As Integer
    ''' <summary>
    ''' Load takes the year from the first four characters and the month from characters 5-6, so the
    ''' value must be at least seven characters long, as in "2005/03", and not Nothing.
    ''' </summary>
    Private cmdYYMM As String
    ''' <summary>
    ''' Holds "yyyy/MM" after a selection, or an empty string after a confirmed cancel.
    ''' </summary>
    Private newYYMM As String

    WriteOnly Property argFirstYYLink() As String
        Set(ByVal Value As String)
            cmdFirstYY = Value
        End Set
    End Property

    WriteOnly Property argEndYYLink() As String
        Set(ByVal Value As String)
            cmdEndYY = Value
        End Set
    End Property

    WriteOnly Property argYYMMLink() As String
        Set(ByVal Value As String)
            cmdYYMM = Value
        End Set
    End Property

    ReadOnly Property newYYMMLink() As String
        Get
            newYYMMLink = newYYMM
        End Get
    End Property
    Private Sub frmYMSelect_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim DarkMode_func As New DarkMode
        Dim Base_YYYY As String
        Dim Base_MM As Integer
        Dim rowcount As Integer

        DarkMode_func.ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)
        DarkMode_func.DarkMode_DataGridView_Sub(DarkMode, DataGridView1, BaseMiddleColor, BaseMiddleColor2)
        DarkMode_func.DarkMode_DataGridView_Sub(DarkMode, DataGridView2, BaseMiddleColor, BaseMiddleColor2)
        Base_YYYY = cmdYYMM.Substring(0, 4)
        Base_MM = cmdYYMM.Substring(5, 2)
        ' Adds one row per year, inclusive: 2000 to 2010 gives 11 rows, and 2005 sits at row 5.
        DataGridView1.RowCount = cmdEndYY - cmdFirstYY + 1

        DataGridView1.ClearSelection()

        For rowcount = cmdFirstYY To cmdEndYY
            DataGridView1.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DataGridView1.Rows(rowcount - cmdFirstYY).Height = 15
            DataGridView1.Rows(rowcount - cmdFirstYY).SetValues(rowcount)
            ' A matching year is selected and scrolled into view; if the base year is outside the
            ' range, no year row is selected.
            If rowcount = Base_YYYY Then
                DataGridView1.Rows(rowcount - cmdFirstYY).Selected = True
                DataGridView1.FirstDisplayedScrollingRowIndex = rowcount - cmdFirstYY
            End If
        Next

        DataGridView2.RowCount = 12
        DataGridView2.ClearSelection()
        For rowcount = 0 To 11
            DataGridView2.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DataGridView2.Rows(rowcount).Height = 15
            DataGridView2.Rows(rowcount).SetValues(rowcount + 1)
            ' Month rows hold 1 to 12 at indexes 0 to 11, hence the +1.
            If rowcount + 1 = Base_MM Then
                DataGridView2.Rows(rowcount).Selected = True
            End If
        Next
    End Sub

    Public Sub frmYMSelect_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Dim DarkMode_func As New Gradation

        DarkMode_func.ControlGradation(Me, e.Graphics, BaseMiddleColor, System.Drawing.SystemColors.Control, System.Drawing.SystemColors.Control, 3)
    End Sub

    Private Sub closeBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles closeBtn.Click
        Dim stResult As MsgBoxResult

        ' Only OK discards the choice; Cancel keeps the form open.
        stResult = MsgBox("選択を無視していいですか。", vbQuestion + vbOKCancel, "徒然Diary.NX")
        If stResult = MsgBoxResult.Ok Then
            newYYMM = ""
            Me.Close()
        End If
    End Sub

    Private Sub DataGridView2_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView2.CellClick
        ' Both grids need a selected cell; otherwise a message is shown and the form stays open.
        If DataGridView1.SelectedCells.Count = 0 Then
            MsgBox("年を選択してください", vbCritical, "徒然Diary.NX")
            Exit Sub
        End If

        If DataGridView2.SelectedCells.Count = 0 Then
            MsgBox("月を選択してください", vbCritical, "徒然Diary.NX")
            Exit Sub
        End If

        ' Year 2005 and month 3 give "2005/03/01", which the CDate round trip turns into
        ' "2005/03".
        newYYMM = DataGridView1.SelectedCells(0).Value & "/" & CInt(DataGridView2.SelectedCells(0).Value).ToString("D2") & "/01"
        newYYMM = CDate(newYYMM).ToString("yyyy/MM")
        Me.Close()
    End Sub

    ''' <summary>
    ''' Commits the same way as a month click, using whichever month is currently selected.
    ''' </summary>
    Private Sub DataGridView1_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        If DataGridView1.SelectedCells.Count = 0 Then
            MsgBox("年を選択してください", vbCritical, "徒然Diary.NX")
            Exit Sub
        End If

        If DataGridView2.SelectedCells.Count = 0 Then
            MsgBox("月を選択してください", vbCritical, "徒然Diary.NX")
            Exit Sub
        End If

        newYYMM = DataGridView1.SelectedCells(0).Value & "/" & CInt(DataGridView2.SelectedCells(0).Value).ToString("D2") & "/01"
        newYYMM = CDate(newYYMM).ToString("yyyy/MM")
        Me.Close()
    End Sub
End Class
End Namespace
