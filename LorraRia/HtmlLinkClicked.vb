Option Strict Off
Option Explicit On
Namespace LorraRia

Public Class HtmlLinkClicked
    ''' <summary>
    ''' Opens the link or file through Process.Start with a wait cursor showing; a failure shows the
    ''' link and the exception in a message box, and the cursor is restored either way.
    ''' </summary>
    Public Sub HtmlLinkClicked(ByVal linkText As String)
        Dim orgCursor As System.Windows.Forms.Cursor
        orgCursor = System.Windows.Forms.Cursor.Current
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Try
            System.Diagnostics.Process.Start(linkText)

        Catch ex As Exception
            MsgBox("何らかの理由によりファイルを開くことができません。" & vbCrLf & vbCrLf & linkText _
                   & vbCrLf & ex.ToString(), MsgBoxStyle.Exclamation, "徒然Diary.NX")
        End Try

        System.Windows.Forms.Cursor.Current = orgCursor

    End Sub
End Class
End Namespace
