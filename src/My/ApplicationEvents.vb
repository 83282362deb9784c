Namespace My
    ' Startup: Raised when the application starts, before the startup form is created.
    Partial Friend Class MyApplication
        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
            LoadSession()
        End Sub
    End Class
End Namespace
