' Call proxy: a mail template's eighth line: the send-a-mail window's attachment file name.
Namespace Global.Singletons
    Friend NotInheritable Class Holder0312
        Public Shared Function GetControl(form As Global.Report_Runner.frmCrystalViewerSendAMail) As Control
            Return form.TextBoxAttachmentFileName
        End Function
    End Class
End Namespace
