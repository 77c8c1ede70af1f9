' Call proxy: the monitoring reports assistant's to-date box (MaskedTextBoxDateTo).
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder03417
        Public Shared Function Invoke(form As Global.Report_Runner.frmGMReportsAssistant) As DevComponents.DotNetBar.Controls.MaskedTextBoxAdv
            Return form.MaskedTextBoxDateTo
        End Function
    End Class
End Namespace
