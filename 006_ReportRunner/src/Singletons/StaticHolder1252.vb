' Call proxy: sets a SharePoint connection's Address.
Namespace Global.Singletons
    Friend NotInheritable Class StaticHolder1252
        Public Shared Sub Assign(target As Global.Report_Runner.jnClassSharepointOnlineAnd2013, value As String)
            target.Address = value
        End Sub
    End Class
End Namespace
