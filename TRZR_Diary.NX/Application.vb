Namespace My
    ' The diary's start: the application framework opens the main window.
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.TRZR_Diary.NX.Form1
        End Sub
    End Class
End Namespace
