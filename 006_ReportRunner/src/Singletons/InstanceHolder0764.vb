' Call proxy: the job window's show sample button, hidden when the data connections are read again.
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder0764
        Public Shared Function GetControl(form As Global.Report_Runner.frmJob) As Control
            Return form.JnButtonShowSample
        End Function
    End Class
End Namespace
