' Call proxy: a mail template's format: the send-a-mail window's PDF choice.
Namespace Global.Singletons
    Friend NotInheritable Class SingletonHolder0336
        Public Shared Function GetControl(form As Global.Report_Runner.frmCrystalViewerSendAMail) As RadioButton
            Return form.RadioButtonPDF
        End Function
    End Class
End Namespace
