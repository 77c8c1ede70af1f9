' Call proxy: forwards to the dashboard's running reports panel.
Namespace Global.Singletons
    Public NotInheritable Class SentinelHolder005
        Public Shared Function Apply(form As Global.Report_Runner.frmMireNiaAdminGMDashboard) As Control
            Return form.GroupPanelReports
        End Function
    End Class
End Namespace
