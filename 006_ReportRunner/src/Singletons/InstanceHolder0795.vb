' Call proxy: forwards to the dashboard's Both check box.
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder0795
        Public Shared Function Apply(form As Global.Report_Runner.frmMireNiaAdminGMDashboard) As CheckBox
            Return form.CheckBoxXBoth
        End Function
    End Class
End Namespace
