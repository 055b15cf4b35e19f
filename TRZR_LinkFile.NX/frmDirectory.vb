Imports System.IO
Imports LorraRia
Namespace TRZR_LinkFile.NX

''' <summary>
''' 一括修復の対象フォルダの選択：SelectedPath（壊れたリンク先）の親フォルダを一つ選んで TargetPath に返す。
''' TargetPath has no trailing separator; it is "" when the window is closed without a choice.
''' </summary>
Public Class frmDirectory

    Private Sub frmDirectory_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        TargetPath = ""

        Dim d As New DarkMode
        d.ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)

        Label1.Text = SelectedPath
        ' The parents are listed from the nearest one up; the root itself is left out, since it has no
        ' name to keep once its separator is trimmed.
        Dim p As String = Path.GetDirectoryName(SelectedPath)
        Do While Not String.IsNullOrEmpty(p) AndAlso p.TrimEnd("\"c, "/"c) <> ""
            ListBox1.Items.Add(p.TrimEnd("\"c, "/"c))
            p = Path.GetDirectoryName(p)
        Loop
        If ListBox1.Items.Count > 0 Then ListBox1.SelectedIndex = 0

    End Sub

    Private Sub OkBtn_Click(sender As Object, e As EventArgs) Handles OkBtn.Click, ListBox1.DoubleClick
        If ListBox1.SelectedIndex >= 0 Then
            TargetPath = ListBox1.SelectedItem
            DialogResult = DialogResult.OK
        End If
    End Sub

End Class
End Namespace
