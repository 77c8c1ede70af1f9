' Call proxy: the monitoring reports assistant's sort by date, then user (RadioButtonDateUser).
Namespace Global.Singletons
    Public NotInheritable Class Token067
        Public Shared Function Invoke(form As Global.Report_Runner.frmGMReportsAssistant) As System.Windows.Forms.RadioButton
            Return form.RadioButtonDateUser
        End Function
    End Class
End Namespace
