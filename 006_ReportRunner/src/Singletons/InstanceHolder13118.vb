' Call proxy: the Options window's SMTP password box (txtSMTPPassword).
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder13118
        Public Shared Function Invoke(form As Global.Report_Runner.frmOptionsAndSettings) As DevComponents.DotNetBar.Controls.TextBoxX
            Return form.txtSMTPPassword
        End Function
    End Class
End Namespace
