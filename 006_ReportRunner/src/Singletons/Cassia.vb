' Call proxy: a mail template's fourth line: the send-a-mail window's subject.
Namespace Global.Singletons
    Friend NotInheritable Class Cassia
        Public Shared Function GetControl(form As Global.Report_Runner.frmCrystalViewerSendAMail) As Control
            Return form.TextBoxSubject
        End Function
    End Class
End Namespace
