' Call proxy: the documentor's reports assistant's filtered-reports scope (RadioButtonFilteredReports).
Namespace Global.Singletons
    Public NotInheritable Class Holder0883
        Public Shared Function Invoke(form As Global.Report_Runner.frmJNRRDReportsAssistant) As System.Windows.Forms.RadioButton
            Return form.RadioButtonFilteredReports
        End Function
    End Class
End Namespace
