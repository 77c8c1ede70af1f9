' Call proxy: a SharePoint connection's Address.
Namespace Global.Singletons
    Friend NotInheritable Class KiteSlot2
        Public Shared Function GetValue(target As Global.Report_Runner.jnClassSharepointOnlineAnd2013) As String
            Return target.Address
        End Function
    End Class
End Namespace
