' Call proxy: the Batch window's Edit Job button.
Namespace Global.Singletons
    Friend NotInheritable Class Marker0962
        Public Shared Function Invoke(form As Global.Report_Runner.frmMAINBatch) As DevComponents.DotNetBar.ButtonItem
            Return form.ButtonItemEditJob
        End Function
    End Class
End Namespace
