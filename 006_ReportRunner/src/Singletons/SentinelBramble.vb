' Call proxy: makes the application data folder the helper program writes to.
Namespace Global.Singletons
    Friend NotInheritable Class SentinelBramble
        Public Shared Sub Create()
            System.IO.Directory.CreateDirectory(Global.Report_Runner.My.MyProject.Application.gAppDataFolder)
        End Sub
    End Class
End Namespace
