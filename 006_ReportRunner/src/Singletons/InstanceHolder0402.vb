' Call proxy: a SharePoint connection's Password.
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder0402
        Public Shared Function GetValue(target As Global.Report_Runner.jnClassSharepointOnlineAnd2013) As String
            Return target.Password
        End Function
    End Class
End Namespace
