' Call proxy: the monitoring reports assistant's sort by user, then report (RadioButtonUserReport).
Namespace Global.Singletons
    Public NotInheritable Class SingletonHolder005
        Public Shared Function Invoke(form As Global.Report_Runner.frmGMReportsAssistant) As System.Windows.Forms.RadioButton
            Return form.RadioButtonUserReport
        End Function
    End Class
End Namespace
