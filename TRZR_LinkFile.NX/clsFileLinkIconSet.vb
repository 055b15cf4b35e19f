' Sets the icon for each of three link slots from the kind stored in the PictureBox Tag. "file"
' takes the associated icon of the path in the label's Tag, while "folder" and "diary" use
' embedded resources. Empty label text clears the icon, and an unknown kind or a failed extraction
' leaves the image as Nothing. Both arrays need at least three elements.
Option Explicit On

Imports System.Data.OleDb
Imports System.IO.StreamReader
Namespace TRZR_LinkFile.NX

Public Class clsFileLinkIconSet

    Public Sub FileLinkIconSetSub(ByRef linklabel1() As Windows.Forms.LinkLabel, ByRef linkicon1() As Windows.Forms.PictureBox)
        For i As Integer = 0 To 2
            If linklabel1(i).Text = "" Then
                linkicon1(i).Image = Nothing
            Else
                Dim img As Image = Nothing
                ' Tag is an Object compared with strings; this works because Option Strict is not
                ' on in this file.
                Select Case linkicon1(i).Tag
                    Case "file"
                        Try
                            Using ico As System.Drawing.Icon = System.Drawing.Icon.ExtractAssociatedIcon(CStr(linklabel1(i).Tag))
                                img = ico.ToBitmap()
                            End Using
                        Catch ex As Exception
                            img = Nothing
                        End Try

                    Case "folder"
                        img = My.Resources.folder.ToBitmap()
                    Case "diary"
                        img = My.Resources.diary.ToBitmap()
                End Select
                linkicon1(i).Image = img
            End If
        Next
    End Sub

End Class
End Namespace
