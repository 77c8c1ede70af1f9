' Call proxy: sets a SharePoint connection's Username.
Namespace Global.Singletons
    Friend NotInheritable Class SingletonHolder0854
        Public Shared Sub Assign(target As Global.Report_Runner.jnClassSharepointOnlineAnd2013, value As String)
            target.Username = value
        End Sub
    End Class
End Namespace
