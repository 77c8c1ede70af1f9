' Call proxy: a mail template's third line: the send-a-mail window's BCC box.
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder1067
        Public Shared Function GetControl(form As Global.Report_Runner.frmCrystalViewerSendAMail) As Control
            Return form.TextBoxBCCAddress
        End Function
    End Class
End Namespace
