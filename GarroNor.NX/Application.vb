Namespace My
    ' The schedule's start: the application framework opens the schedule window.
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.GarroNor.NX.frmTimeView
        End Sub
    End Class
End Namespace
