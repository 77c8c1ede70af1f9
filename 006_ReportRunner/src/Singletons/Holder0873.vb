' Call proxy: a new SharePoint connection (jnClassSharepointOnlineAnd2013).
Namespace Global.Singletons
    Friend NotInheritable Class Holder0873
        Public Shared Function Create() As Global.Report_Runner.jnClassSharepointOnlineAnd2013
            Return New Global.Report_Runner.jnClassSharepointOnlineAnd2013()
        End Function
    End Class
End Namespace
