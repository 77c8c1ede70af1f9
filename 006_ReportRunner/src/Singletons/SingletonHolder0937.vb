' Call proxy: a mail template's format: the send-a-mail window's Word choice.
Namespace Global.Singletons
    Friend NotInheritable Class SingletonHolder0937
        Public Shared Function GetControl(form As Global.Report_Runner.frmCrystalViewerSendAMail) As RadioButton
            Return form.RadioButtonMicrosoftDOC
        End Function
    End Class
End Namespace
