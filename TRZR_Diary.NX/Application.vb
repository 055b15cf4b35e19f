' The tests reach the windows' controls as the program's own code does.
<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("Suite.Tests")>
Namespace My
    ' The diary's start: the application framework opens the main window.
    Partial Friend Class MyApplication
        Private Sub MyApplication_Startup(sender As Object, e As ApplicationServices.StartupEventArgs) Handles Me.Startup
            MonoRtf.Install()
        End Sub

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.TRZR_Diary.NX.Form1
        End Sub
    End Class
End Namespace
