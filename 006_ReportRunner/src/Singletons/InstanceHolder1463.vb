' Call proxy: the monitoring reports assistant's sort by user, then date (RadioButtonUserDate).
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder1463
        Public Shared Function Invoke(form As Global.Report_Runner.frmGMReportsAssistant) As System.Windows.Forms.RadioButton
            Return form.RadioButtonUserDate
        End Function
    End Class
End Namespace
