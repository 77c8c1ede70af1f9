' Call proxy: the Options window's SMTP from-address box (txtSMTPFromAddress).
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder592
        Public Shared Function Invoke(form As Global.Report_Runner.frmOptionsAndSettings) As DevComponents.DotNetBar.Controls.TextBoxX
            Return form.txtSMTPFromAddress
        End Function
    End Class
End Namespace
