' Call proxy: the send-a-mail window's message box, which a mail template's remaining lines fill.
Namespace Global.Singletons
    Friend NotInheritable Class SingletonHolder0697
        Public Shared Function GetListBox(form As Global.Report_Runner.frmCrystalViewerSendAMail) As Control
            Return form.TextBoxMailMessage
        End Function
    End Class
End Namespace
