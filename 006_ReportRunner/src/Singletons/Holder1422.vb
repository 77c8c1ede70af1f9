' Call proxy: a mail template's sixth line: the send-a-mail window's sender address.
Namespace Global.Singletons
    Friend NotInheritable Class Holder1422
        Public Shared Function GetControl(form As Global.Report_Runner.frmCrystalViewerSendAMail) As Control
            Return form.TextBoxFromAddress
        End Function
    End Class
End Namespace
