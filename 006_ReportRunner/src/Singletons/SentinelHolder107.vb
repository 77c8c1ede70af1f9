' Call proxy: a data connection panel's database box.
Namespace Global.Singletons
    Friend NotInheritable Class SentinelHolder107
        Public Shared Function GetControl(panel As Global.Report_Runner.ctrlDataConnectionInfo) As Control
            Return panel.txtDatabase
        End Function
    End Class
End Namespace
