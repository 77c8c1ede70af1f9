' Call proxy: the Batch window's Mail Events button.
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder0313
        Public Shared Function Invoke(form As Global.Report_Runner.frmMAINBatch) As Object
            Return form.ButtonItemMailEventRules
        End Function
    End Class
End Namespace
