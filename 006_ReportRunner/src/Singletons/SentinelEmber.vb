' Call proxy: sets a SharePoint connection's Password.
Namespace Global.Singletons
    Friend NotInheritable Class SentinelEmber
        Public Shared Sub Assign(target As Global.Report_Runner.jnClassSharepointOnlineAnd2013, value As String)
            target.Password = value
        End Sub
    End Class
End Namespace
