' Call proxy: the binding of the job window's burst rows (its current row is the one the burst code writes).
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder13015
        Public Shared Function GetBurstGrid(form As Global.Report_Runner.frmJob) As BindingSource
            Return form.jnBurstBindingSource
        End Function
    End Class
End Namespace
