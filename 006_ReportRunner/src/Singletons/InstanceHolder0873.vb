' Call proxy: a data connection panel's password box.
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder0873
        Public Shared Function GetControl(panel As Global.Report_Runner.ctrlDataConnectionInfo) As Control
            Return panel.txtPassword
        End Function
    End Class
End Namespace
