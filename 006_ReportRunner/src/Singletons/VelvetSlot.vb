' Call proxy: the monitoring reports assistant's sort by date, then report (RadioButtonDateReport).
Namespace Global.Singletons
    Public NotInheritable Class VelvetSlot
        Public Shared Function Invoke(form As Global.Report_Runner.frmGMReportsAssistant) As System.Windows.Forms.RadioButton
            Return form.RadioButtonDateReport
        End Function
    End Class
End Namespace
