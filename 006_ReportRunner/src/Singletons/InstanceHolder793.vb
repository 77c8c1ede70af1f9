' Call proxy: puts the report settings back to their defaults before the next report (frmJNRRDReportsAssistant.ResetViewerSettingsForNextReport).
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder793
        Public Shared Sub Run(form As Global.Report_Runner.frmJNRRDReportsAssistant)
            form.ResetViewerSettingsForNextReport()
        End Sub
    End Class
End Namespace
