' Call proxy: the job window's report file box (TextBoxReportFileName).
Namespace Global.Singletons
    Friend NotInheritable Class SingletonHolder12614
        Public Shared Function Invoke(form As Global.Report_Runner.frmJob) As Control
            Return form.TextBoxReportFileName
        End Function
        Public Shared Function GetControl(form As Global.Report_Runner.frmJob) As Control
            Return form.TextBoxReportFileName
        End Function
    End Class
End Namespace
