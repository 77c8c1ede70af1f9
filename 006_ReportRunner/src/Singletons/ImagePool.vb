' Call proxy: forwards to My.Application.KK_Do_Licensing, the load of the licence file into the licence globals.
Namespace Global.Singletons
    Friend NotInheritable Class ImagePool
        Public Shared Sub Invoke(application As Global.Report_Runner.My.MyApplication)
            application.KK_Do_Licensing()
        End Sub
    End Class
End Namespace
