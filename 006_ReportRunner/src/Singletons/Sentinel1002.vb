' Call proxy: the job window's destination list (ComboBoxDestination).
Namespace Global.Singletons
    Friend NotInheritable Class Sentinel1002
        Public Shared Function Invoke(form As Global.Report_Runner.frmJob) As Control
            Return form.ComboBoxDestination
        End Function
    End Class
End Namespace
