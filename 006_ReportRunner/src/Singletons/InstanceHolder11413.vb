' Call proxy: the send-a-mail window's first address box: To (as the window's address list keeps To;CC).
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder11413
        Public Shared Function GetFirstControl(form As Global.Report_Runner.frmCrystalViewerSendAMail) As Control
            Return form.TextBoxToAddress
        End Function
    End Class
End Namespace
