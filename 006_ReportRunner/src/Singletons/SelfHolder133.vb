' Call proxy: the documentor's reports assistant's selected-report scope (RadioButtonSelectedReport).
Namespace Global.Singletons
    Public NotInheritable Class SelfHolder133
        Public Shared Function Invoke(form As Global.Report_Runner.frmJNRRDReportsAssistant) As System.Windows.Forms.RadioButton
            Return form.RadioButtonSelectedReport
        End Function
    End Class
End Namespace
