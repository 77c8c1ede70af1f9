' Call proxy: signs the SharePoint connection in (its Authorize gets the session cookies).
Namespace Global.Singletons
    Friend NotInheritable Class SharePointSignIn
        Public Shared Sub Authorize(target As Global.Report_Runner.jnClassSharepointOnlineAnd2013, folder As String)
            target.Authorize()
        End Sub
    End Class
End Namespace
