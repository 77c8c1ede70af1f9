' Call proxy: a mail template's format: the send-a-mail window's PDF with bookmarks choice.
Namespace Global.Singletons
    Friend NotInheritable Class Kaolin
        Public Shared Function GetControl(form As Global.Report_Runner.frmCrystalViewerSendAMail) As RadioButton
            Return form.RadioButtonPDFBookmarks
        End Function
    End Class
End Namespace
