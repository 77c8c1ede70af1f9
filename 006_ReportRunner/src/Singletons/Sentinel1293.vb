' Call proxy: the documentor's reports assistant's master report's record selection section (CheckBoxShowRecordSelection).
Namespace Global.Singletons
    Public NotInheritable Class Sentinel1293
        Public Shared Function Invoke(form As Global.Report_Runner.frmJNRRDReportsAssistant) As System.Windows.Forms.CheckBox
            Return form.CheckBoxShowRecordSelection
        End Function
    End Class
End Namespace
