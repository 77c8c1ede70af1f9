' Call proxy: the Options window's IMAP port box (TextBoxIMAPPort).
Namespace Global.Singletons
    Public NotInheritable Class DomainTextBox
        Public Shared Function Invoke(form As Global.Report_Runner.frmOptionsAndSettings) As DevComponents.DotNetBar.Controls.TextBoxX
            Return form.TextBoxIMAPPort
        End Function
    End Class
End Namespace
