Namespace My
    ' The schedule's start: the application framework opens the schedule window.
    Partial Friend Class MyApplication
        Private Sub MyApplication_Startup(sender As Object, e As ApplicationServices.StartupEventArgs) Handles Me.Startup
            MonoRtf.Install()
        End Sub

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.GarroNor.NX.frmTimeView
        End Sub
    End Class
End Namespace
