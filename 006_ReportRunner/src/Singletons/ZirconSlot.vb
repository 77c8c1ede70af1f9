' Call proxy: a mail template's format: the send-a-mail window's report (RPT) choice.
Namespace Global.Singletons
    Friend NotInheritable Class ZirconSlot
        Public Shared Function GetControl(form As Global.Report_Runner.frmCrystalViewerSendAMail) As RadioButton
            Return form.RadioButtonCRReports
        End Function
    End Class
End Namespace
