' Call proxy: a mail template's fifth line: the send-a-mail window's To name.
Namespace Global.Singletons
    Friend NotInheritable Class LabelTextWriter
        Public Shared Function GetControl(form As Global.Report_Runner.frmCrystalViewerSendAMail) As Control
            Return form.TextBoxToName
        End Function
    End Class
End Namespace
