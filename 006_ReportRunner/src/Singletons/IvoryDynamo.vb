' Call proxy: the send-a-mail window's second address box: CC (as the window's address list keeps To;CC).
Namespace Global.Singletons
    Friend NotInheritable Class IvoryDynamo
        Public Shared Function GetSecondControl(form As Global.Report_Runner.frmCrystalViewerSendAMail) As Control
            Return form.TextBoxCCAddress
        End Function
        Public Shared Function GetControl(form As Global.Report_Runner.frmCrystalViewerSendAMail) As Control
            Return form.TextBoxCCAddress
        End Function
    End Class
End Namespace
