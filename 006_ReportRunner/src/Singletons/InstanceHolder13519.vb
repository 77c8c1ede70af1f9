' Call proxy: forwards to the dashboard's Batches check box.
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder13519
        Public Shared Function Apply(form As Global.Report_Runner.frmMireNiaAdminGMDashboard) As CheckBox
            Return form.CheckBoxXBatches
        End Function
    End Class
End Namespace
