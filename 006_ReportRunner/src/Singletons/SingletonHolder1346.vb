' Call proxy: forwards to the dashboard's count label of reports running.
Namespace Global.Singletons
    Public NotInheritable Class SingletonHolder1346
        Public Shared Function Apply(form As Global.Report_Runner.frmMireNiaAdminGMDashboard) As Control
            Return form.LabelXReportsCurrentlyRunning
        End Function
    End Class
End Namespace
