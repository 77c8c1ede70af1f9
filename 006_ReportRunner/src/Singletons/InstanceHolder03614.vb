' Call proxy: forwards to the dashboard's count label of active users.
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder03614
        Public Shared Function Apply(form As Global.Report_Runner.frmMireNiaAdminGMDashboard) As Control
            Return form.LabelXUsersActive
        End Function
    End Class
End Namespace
