' Call proxy: forwards to the dashboard's running reports binding source.
Namespace Global.Singletons
    Public NotInheritable Class SingletonMarker139
        Public Shared Function Apply(form As Global.Report_Runner.frmMireNiaAdminGMDashboard) As BindingSource
            Return form.jnReportsBindingSource
        End Function
    End Class
End Namespace
