' Call proxy: a mail template's format: the send-a-mail window's CSV choice.
Namespace Global.Singletons
    Friend NotInheritable Class GlyphCache
        Public Shared Function GetControl(form As Global.Report_Runner.frmCrystalViewerSendAMail) As RadioButton
            Return form.RadioButtonCSVWithQuotes
        End Function
    End Class
End Namespace
