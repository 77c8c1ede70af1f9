' Call proxy: forwards to My.Application.jnShowSplashScreen, the splash of the edition just chosen.
Namespace Global.Singletons
    Friend NotInheritable Class SingletonHolder05912
        Public Shared Sub Invoke(application As Global.Report_Runner.My.MyApplication)
            application.jnShowSplashScreen()
        End Sub
    End Class
End Namespace
