Namespace My
    ' The memo's start is 011's own MyApplication; like the other programs it installs the RTF writer
    ' stand-in first.
    Partial Friend Class MyApplication
        Private Sub MonoRtf_Startup(sender As Object, e As ApplicationServices.StartupEventArgs) Handles Me.Startup
            MonoRtf.Install()
        End Sub
    End Class
End Namespace
