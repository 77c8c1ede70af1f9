' Call proxy: takes the job window back to its Basic tab (the report is chosen there).
Namespace Global.Singletons
    Friend NotInheritable Class EventBinder
        Public Shared Sub Raise(form As Global.Report_Runner.frmJob, sender As Object, e As EventArgs)
            form.TabControlJob.SelectedTab = form.TabItemBasic
        End Sub
    End Class
End Namespace
