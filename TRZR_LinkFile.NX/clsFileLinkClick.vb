' Opens a link target. A non-empty string that parses as a date opens a modal popup for that day;
' anything else is passed to the shell, and a message box appears if that fails. The wait cursor
' is shown while this happens, and the previous cursor is restored afterward.
Option Strict On
Option Explicit On

Imports Microsoft.VisualBasic.FileIO
Imports System.Windows.Forms

Imports LordaDor.NX
Namespace TRZR_LinkFile.NX

Public Class clsFileLinkClick

    Public Sub FileLinkClick(ByVal strUrl As String, ByVal tabIndex As Integer, ByRef FrmMe As Form)

        ' Lets pending window messages run before the cursor changes and the blocking work starts.
        Application.DoEvents()

        If strUrl = "" Then
        Else

            Dim tempCursor As Cursor
            tempCursor = Cursor.Current
            Cursor.Current = Cursors.WaitCursor

            If Not IsDate(strUrl) Then
                Try
                    System.Diagnostics.Process.Start(strUrl)
                Catch ex As Exception
                    MsgBox("何らかの理由によりファイルを開くことができません。" & vbCrLf _
                         & "ファイルが存在するか､あるいは拡張子が関連付けされているか確認して下さい。" & vbCrLf & vbCrLf _
                         & strUrl, MsgBoxStyle.Exclamation, "徒然Diary.NX")
                End Try
            Else
                Dim frmPopupDiary As New FrmPopup()
                frmPopupDiary.argKubun = 10
                ' Converts any date format IsDate accepts into one form; the "/" in the pattern is
                ' the current culture's date separator.
                frmPopupDiary.argDate = CDate(strUrl).ToString("yyyy/MM/dd")
                ' Tab indexes 0 and 1 both map to page 0; for example, tabIndex 3 gives page 2.
                frmPopupDiary.argPage = CInt(IIf(tabIndex = 0, 0, tabIndex - 1))
                frmPopupDiary.ShowDialog(FrmMe)
                frmPopupDiary.Dispose()
            End If

            Cursor.Current = tempCursor

        End If

    End Sub

End Class
End Namespace
