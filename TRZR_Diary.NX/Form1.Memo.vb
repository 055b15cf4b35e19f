Namespace TRZR_Diary.NX
' 011: the memo is its own program, SyviLia.NX.exe beside the diary. Its setting "徒然Diary.NXの起動時に
' 徒然メモを開く" (Memo\memoStartUp) starts it with the diary.
Partial Class Form1
    Private Sub Form1_LoadMemo(sender As Object, e As EventArgs) Handles MyBase.Load
        If GetSetting("TALNOREL_Diary.NP", "Memo", "memoStartUp", "0") = "1" Then
            Process.Start(IO.Path.Combine(Application.StartupPath, "SyviLia.NX.exe"))
        End If
    End Sub
End Class
End Namespace
