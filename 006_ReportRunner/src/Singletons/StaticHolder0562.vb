' Call proxy: a data connection panel's user id box.
Namespace Global.Singletons
    Friend NotInheritable Class StaticHolder0562
        Public Shared Function GetControl(panel As Global.Report_Runner.ctrlDataConnectionInfo) As Control
            Return panel.txtID
        End Function
    End Class
End Namespace
