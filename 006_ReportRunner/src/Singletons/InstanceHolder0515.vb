' Call proxy: the documentor's reports assistant's master report's summary section (CheckBoxShowSummary).
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder0515
        Public Shared Function Invoke(form As Global.Report_Runner.frmJNRRDReportsAssistant) As System.Windows.Forms.CheckBox
            Return form.CheckBoxShowSummary
        End Function
    End Class
End Namespace
