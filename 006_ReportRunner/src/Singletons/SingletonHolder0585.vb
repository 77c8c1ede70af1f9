' Call proxy: the job window's the version label (JnLabelv20).
Namespace Global.Singletons
    Friend NotInheritable Class SingletonHolder0585
        Public Shared Function GetControl(form As Global.Report_Runner.frmJob) As Control
            Return form.JnLabelv20
        End Function
    End Class
End Namespace
