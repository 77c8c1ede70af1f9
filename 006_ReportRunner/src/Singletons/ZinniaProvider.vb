' Call proxy: the Batch window's File Events button.
Namespace Global.Singletons
    Friend NotInheritable Class ZinniaProvider
        Public Shared Function Invoke(form As Global.Report_Runner.frmMAINBatch) As Object
            Return form.ButtonItemFileEvents
        End Function
    End Class
End Namespace
