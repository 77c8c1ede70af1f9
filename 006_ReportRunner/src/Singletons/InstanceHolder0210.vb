' Call proxy: the monitoring reports assistant's from-date box (MaskedTextBoxDateFrom).
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder0210
        Public Shared Function Invoke(form As Global.Report_Runner.frmGMReportsAssistant) As DevComponents.DotNetBar.Controls.MaskedTextBoxAdv
            Return form.MaskedTextBoxDateFrom
        End Function
    End Class
End Namespace
