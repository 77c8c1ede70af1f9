' Call proxy: forwards to the dashboard's running reports grid.
Namespace Global.Singletons
    Public NotInheritable Class ReportGridLocator
        Public Shared Function Apply(form As Global.Report_Runner.frmMireNiaAdminGMDashboard) As DataGridView
            Return form.DataGridViewXReportList
        End Function
    End Class
End Namespace
