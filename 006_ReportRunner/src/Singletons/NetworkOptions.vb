' Call proxy: the job window's box that shows the burst settings file of the job.
Namespace Global.Singletons
    Friend NotInheritable Class NetworkOptions
        Public Shared Function GetBurstFileBox(form As Global.Report_Runner.frmJob) As Control
            Return form.jnLabelBurstFileName
        End Function
    End Class
End Namespace
