' Call proxy: the Options window's SMTP server box (txtSMTPServer).
Namespace Global.Singletons
    Public NotInheritable Class TextService
        Public Shared Function Invoke(form As Global.Report_Runner.frmOptionsAndSettings) As DevComponents.DotNetBar.Controls.TextBoxX
            Return form.txtSMTPServer
        End Function
    End Class
End Namespace
