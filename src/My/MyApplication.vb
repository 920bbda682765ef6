' At startup, stores the executable's folder in gPath and gives other code a public way to hide
' the splash screen.
Namespace My

    Partial Friend Class MyApplication

        Public Sub CloseSplashScreen()
            HideSplashScreen()
        End Sub

        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
            gPath = System.Windows.Forms.Application.StartupPath
        End Sub

    End Class

End Namespace
