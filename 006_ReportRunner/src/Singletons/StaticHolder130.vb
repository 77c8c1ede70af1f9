' Call proxy: forwards to the dashboard's Reports check box.
Namespace Global.Singletons
    Public NotInheritable Class StaticHolder130
        Public Shared Function Apply(form As Global.Report_Runner.frmMireNiaAdminGMDashboard) As CheckBox
            Return form.CheckBoxXReports
        End Function
    End Class
End Namespace
