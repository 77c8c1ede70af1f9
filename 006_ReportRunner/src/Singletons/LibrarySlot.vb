' Call proxy: the monitoring reports assistant's batches-processed choice (CheckBoxBatchesProcessed).
Namespace Global.Singletons
    Public NotInheritable Class LibrarySlot
        Public Shared Function Invoke(form As Global.Report_Runner.frmGMReportsAssistant) As System.Windows.Forms.CheckBox
            Return form.CheckBoxBatchesProcessed
        End Function
    End Class
End Namespace
