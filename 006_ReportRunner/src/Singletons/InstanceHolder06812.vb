' Call proxy: the Batch window's Scheduler button.
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder06812
        Public Shared Function GetService(form As Global.Report_Runner.frmMAINBatch) As DevComponents.DotNetBar.ButtonItem
            Return form.ButtonItemScheduler
        End Function
    End Class
End Namespace
