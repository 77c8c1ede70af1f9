' Call proxy: the job window's description box (TextBoxReportDescription).
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder121
        Public Shared Function Invoke(form As Global.Report_Runner.frmJob) As Control
            Return form.TextBoxReportDescription
        End Function
    End Class
End Namespace
