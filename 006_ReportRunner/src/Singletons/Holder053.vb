' Call proxy: the documentor's reports assistant's all-reports scope (RadioButtonAllReports).
Namespace Global.Singletons
    Public NotInheritable Class Holder053
        Public Shared Function Invoke(form As Global.Report_Runner.frmJNRRDReportsAssistant) As System.Windows.Forms.RadioButton
            Return form.RadioButtonAllReports
        End Function
    End Class
End Namespace
