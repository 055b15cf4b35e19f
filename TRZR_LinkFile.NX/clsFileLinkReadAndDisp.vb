Option Strict On
Option Explicit On

Imports System.IO.File
Imports System.IO.StreamReader
Imports System.Text.Encoding
Namespace TRZR_LinkFile.NX

Public Class clsFileLinkReadAndDisp

    ''' <summary>
    ''' Loads up to three links for the date key Hizuke from a Shift_JIS file in LinkFolder, with
    ''' one tab-separated line per link: kind, display text, target. The kind goes to the icon Tag,
    ''' which the icon-setting class reads, and the target goes to the label Tag and the tooltip.
    ''' Every slot is cleared first, so a missing or short file leaves the remaining slots blank.
    ''' </summary>
    Public Sub FileLinkReadAndDisp(ByVal Hizuke As String, ByRef objLabel() As Windows.Forms.LinkLabel, ByRef objIcon() As Windows.Forms.PictureBox, ByRef ToolTip As Windows.Forms.ToolTip, ByVal LinkFolder As String)

        For i As Integer = 0 To 2
            objLabel(i).Text = ""
            objLabel(i).Tag = ""
            objIcon(i).Tag = ""
        Next

        Dim FilePath As String '読込ファイルPATH

        ' LinkFolder is joined without a separator, so it must end with one; for example, "links\"
        ' and "abc" give "links\abc.txt".
        FilePath = LinkFolder & Hizuke & ".txt"

        '読込ファイルがなければ終了
        If IO.File.Exists(FilePath) Then
            '読込ファイルの属性を変える
            SetAttributes(FilePath, IO.FileAttributes.Normal)
            ' The second call replaces the first, leaving only the Archive attribute set, which
            ' clears flags such as ReadOnly.
            SetAttributes(FilePath, IO.FileAttributes.Archive)

            Dim i As Integer = 0

            Dim sr As New System.IO.StreamReader(FilePath, Text.Encoding.GetEncoding("Shift_JIS"))
            Do While i < 3
                Dim line As String = sr.ReadLine()
                '最終行に達したとき
                If line Is Nothing Then
                    Exit Do
                Else
                    Try
                        Dim linestr() As String = Split(line, vbTab)
                        ' A line with fewer than three fields is padded, and the added entries are
                        ' Nothing; for example, "file" TAB "Name" leaves the target as Nothing.
                        If linestr.GetUpperBound(0) < 2 Then
                            ReDim Preserve linestr(2)
                        End If
                        objIcon(i).Tag = linestr(0)
                        objLabel(i).Text = linestr(1)
                        objLabel(i).Tag = linestr(2)
                        ToolTip.SetToolTip(objLabel(i), linestr(2))
                    Catch ex As Exception

                    End Try
                    ' The counter moves forward even when the assignments threw, so a bad line
                    ' still uses up a slot.
                    i += 1
                End If
            Loop
            sr.Close()

        End If

    End Sub

End Class
End Namespace
