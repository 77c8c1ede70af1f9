' Call proxy: the monitoring reports assistant's sort by report, then date (RadioButtonReportDate).
Namespace Global.Singletons
    Public NotInheritable Class EagerLever
        Public Shared Function Invoke(form As Global.Report_Runner.frmGMReportsAssistant) As System.Windows.Forms.RadioButton
            Return form.RadioButtonReportDate
        End Function
    End Class
End Namespace
