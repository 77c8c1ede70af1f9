' Call proxy: forwards to the dashboard's running reports grid load, frmMireNiaAdminGMDashboard.jnShowRunningReports.
Namespace Global.Singletons
    Public NotInheritable Class SingletonHolder13110
        Public Shared Sub Invoke(form As Global.Report_Runner.frmMireNiaAdminGMDashboard, table As DataTable)
            form.jnShowRunningReports(table)
        End Sub
    End Class
End Namespace
