' Call proxy: forwards to the dashboard's count label of reports viewed today.
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder1046
        Public Shared Function Apply(form As Global.Report_Runner.frmMireNiaAdminGMDashboard) As Control
            Return form.LabelXReportsViewedToday
        End Function
    End Class
End Namespace
