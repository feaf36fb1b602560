Namespace My
    Partial Friend Class MyApplication
        'A .dxs file named on the command line is loaded on the Decrypt side before the window shows.
        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As ApplicationServices.StartupEventArgs) Handles Me.Startup
            If e.CommandLine.Count > 0 Then Global.LORVAVEX.frmMain.OpenFromPath(e.CommandLine(0))
        End Sub
    End Class
End Namespace
