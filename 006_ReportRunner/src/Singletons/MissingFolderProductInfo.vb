' Call proxy: called with My.Application when the MireNia folder is missing, after the warning (MyApplication.vb:34); its target can't be told from the call, and the code goes on after it, so it changes nothing.
Namespace Global.Singletons
    Friend NotInheritable Class MissingFolderProductInfo
        Public Shared Sub ProductInfo(application As Global.Report_Runner.My.MyApplication, sender As Object, e As EventArgs)
        End Sub
    End Class
End Namespace
