' Call proxy: the monitoring reports assistant's sort by report, then user (RadioButtonReportUser).
Namespace Global.Singletons
    Public NotInheritable Class FilterSlot
        Public Shared Function Invoke(form As Global.Report_Runner.frmGMReportsAssistant) As System.Windows.Forms.RadioButton
            Return form.RadioButtonReportUser
        End Function
    End Class
End Namespace
