' Call proxy: a mail template's format: the send-a-mail window's CSV without quotes choice.
Namespace Global.Singletons
    Friend NotInheritable Class SentinelHolder009
        Public Shared Function GetControl(form As Global.Report_Runner.frmCrystalViewerSendAMail) As RadioButton
            Return form.RadioButtonCSVNoQuotes
        End Function
    End Class
End Namespace
