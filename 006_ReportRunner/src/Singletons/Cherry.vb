' Call proxy: forwards to the batch window's file name label, frmMAINBatch.LabelXBatchFileNameHeader.
Namespace Global.Singletons
    Public NotInheritable Class Cherry
        Public Shared Function GetComboBox(form As Global.Report_Runner.frmMAINBatch) As Object
            Return form.LabelXBatchFileNameHeader
        End Function
        Public Shared Function GetValue(form As Global.Report_Runner.frmMAINBatch) As Object
            Return form.LabelXBatchFileNameHeader
        End Function
    End Class
End Namespace
