' Call proxy: a mail template's format: the send-a-mail window's Excel choice.
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder14415
        Public Shared Function GetControl(form As Global.Report_Runner.frmCrystalViewerSendAMail) As RadioButton
            Return form.RadioButtonExcel
        End Function
    End Class
End Namespace
