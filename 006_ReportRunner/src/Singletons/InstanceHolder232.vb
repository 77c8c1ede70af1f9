' Call proxy: a mail template's format: the send-a-mail window's Excel data only choice.
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder232
        Public Shared Function GetControl(form As Global.Report_Runner.frmCrystalViewerSendAMail) As RadioButton
            Return form.RadioButtonExcelDataOnly
        End Function
    End Class
End Namespace
