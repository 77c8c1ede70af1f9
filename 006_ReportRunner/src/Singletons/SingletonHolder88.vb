' Call proxy: the job window's parameters label (JnLabelParameters).
Namespace Global.Singletons
    Friend NotInheritable Class SingletonHolder88
        Public Shared Function Invoke(form As Global.Report_Runner.frmJob) As Control
            Return form.JnLabelParameters
        End Function
    End Class
End Namespace
