' Call proxy: the Options window's SMTP user box (a user name or a token file) (txtSMTPUsername).
Namespace Global.Singletons
    Public NotInheritable Class Holder1013
        Public Shared Function Invoke(form As Global.Report_Runner.frmOptionsAndSettings) As DevComponents.DotNetBar.Controls.TextBoxX
            Return form.txtSMTPUsername
        End Function
    End Class
End Namespace
