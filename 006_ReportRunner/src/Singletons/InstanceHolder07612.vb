' Call proxy: the Options window's IMAP server box (TextBoxIMAPServer).
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder07612
        Public Shared Function Invoke(form As Global.Report_Runner.frmOptionsAndSettings) As DevComponents.DotNetBar.Controls.TextBoxX
            Return form.TextBoxIMAPServer
        End Function
    End Class
End Namespace
