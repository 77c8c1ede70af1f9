' Call proxy: the group box of a data connection panel.
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder01519
        Public Shared Function GetGroup(panel As Global.Report_Runner.ctrlDataConnectionInfo) As GroupBox
            Return panel.GroupBox1
        End Function
    End Class
End Namespace
