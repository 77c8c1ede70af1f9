' Call proxy: a data connection panel's server, file or data source list.
Namespace Global.Singletons
    Friend NotInheritable Class DataSourceListAccess
        Public Shared Function GetControl(panel As Global.Report_Runner.ctrlDataConnectionInfo) As Control
            Return panel.cboDSN
        End Function
    End Class
End Namespace
