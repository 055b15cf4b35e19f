Namespace TRZR_Diary.NX
' 005: the day popup (FrmPopup kind 7) and the favourites window, opened from the View menu.
Partial Class Form1
    Private FmPopup As LordaDor.NX.FrmPopup

    Private Sub Form1_LoadPopup(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim popup As New ToolStripMenuItem("ポップアップビューア") With {.Name = "PopupMenuItem"}
        AddHandler popup.Click, Sub() PopupOpenSub()
        Dim favorite As New ToolStripMenuItem("お気に入り") With {.Name = "FavoriteMenuItem"}
        AddHandler favorite.Click, Sub() FavoriteOpenSub()
        ViewMenuItem.DropDownItems.AddRange({popup, favorite})
    End Sub

    ''' <summary>
    ''' Shows the window's day in the popup, all pages as tabs; back/next walk the days that hold a
    ''' diary. An open popup is moved to the window's day (FrmPopup.ReShow).
    ''' </summary>
    Public Sub PopupOpenSub()
        If FmPopup Is Nothing OrElse FmPopup.IsDisposed Then
            FmPopup = New LordaDor.NX.FrmPopup With {.argKubun = 7, .argPage = 9}
            FmPopup.argDate = CurDate.ToString("yyyy/MM/dd")
            FmPopup.argDateArray = DiaryDays()
            FmPopup.Show(Me)
        Else
            FmPopup.argDate = CurDate.ToString("yyyy/MM/dd")
            FmPopup.argDateArray = DiaryDays()
            FmPopup.ReShow()
            FmPopup.BringToFront()
        End If
    End Sub

    ''' <summary>The days that have a diary file (root\yyyyMM\yyyyMMdd.rtf|.dat), with the window's day, in order.</summary>
    Private Function DiaryDays() As Date()
        Dim days As New SortedSet(Of Date) From {CurDate}
        For Each folder As String In IO.Directory.GetDirectories(TALNOREL_Path, "??????")
            For Each f As String In IO.Directory.GetFiles(folder, "????????.*")
                Dim d As Date
                If {".rtf", ".dat"}.Contains(IO.Path.GetExtension(f).ToLower) AndAlso
                    Date.TryParseExact(IO.Path.GetFileNameWithoutExtension(f), "yyyyMMdd", Nothing, Globalization.DateTimeStyles.None, d) Then days.Add(d)
            Next
        Next
        Return days.ToArray()
    End Function

    ''' <summary>
    ''' Opens the favourites on the window's day and the page it shows (the first, Body1); the topics the
    ''' window shows are the title offered for a new entry. The favourites window saves its file itself.
    ''' </summary>
    Public Sub FavoriteOpenSub()
        Using fv As New LordaDor.NX.frmFavorite
            fv.argDate = CurDate.ToString("yyyy/MM/dd")
            fv.argTab = 0
            fv.argTopics = Topics1.Text
            fv.ShowDialog(Me)
        End Using
    End Sub
End Class
End Namespace
