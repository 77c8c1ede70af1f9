' Call proxy: a SharePoint connection's Username.
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder09513
        Public Shared Function GetValue(target As Global.Report_Runner.jnClassSharepointOnlineAnd2013) As String
            Return target.Username
        End Function
    End Class
End Namespace
