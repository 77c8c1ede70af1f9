' Call proxy: takes the job window back to its Basic tab (the report is chosen there).
Namespace Global.Singletons
    Friend NotInheritable Class JobBasicTabSelector
        Public Shared Sub Show(form As Global.Report_Runner.frmJob, sender As Object, e As EventArgs)
            form.TabControlJob.SelectedTab = form.TabItemBasic
        End Sub
    End Class
End Namespace
