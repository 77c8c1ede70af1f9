' Call proxy: puts the report settings back to their defaults before the next report (frmGMReportsAssistant.ResetViewerSettingsForNextReport).
Namespace Global.Singletons
    Public NotInheritable Class DefaultHolder093
        Public Shared Sub Run(form As Global.Report_Runner.frmGMReportsAssistant)
            form.ResetViewerSettingsForNextReport()
        End Sub
    End Class
End Namespace
