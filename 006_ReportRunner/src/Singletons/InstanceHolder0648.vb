' Call proxy: a mail template's seventh line: the send-a-mail window's sender name.
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder0648
        Public Shared Function GetControl(form As Global.Report_Runner.frmCrystalViewerSendAMail) As Control
            Return form.TextBoxFromName
        End Function
    End Class
End Namespace
