' Call proxy: the Batch window's SQL Events button.
Namespace Global.Singletons
    Friend NotInheritable Class FileFactory
        Public Shared Function Invoke(form As Global.Report_Runner.frmMAINBatch) As Object
            Return form.ButtonItemSQLEvents
        End Function
    End Class
End Namespace
