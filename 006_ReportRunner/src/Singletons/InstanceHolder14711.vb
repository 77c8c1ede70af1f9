' Call proxy: the job window's the instances button (JnButtonInstances).
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder14711
        Public Shared Function GetControl(form As Global.Report_Runner.frmJob) As Control
            Return form.JnButtonInstances
        End Function
    End Class
End Namespace
