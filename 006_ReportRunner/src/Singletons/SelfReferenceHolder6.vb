' Call proxy: the Options window's IMAP mailbox box (TextBoxIMAPBox).
Namespace Global.Singletons
    Public NotInheritable Class SelfReferenceHolder6
        Public Shared Function Invoke(form As Global.Report_Runner.frmOptionsAndSettings) As DevComponents.DotNetBar.Controls.TextBoxX
            Return form.TextBoxIMAPBox
        End Function
    End Class
End Namespace
