' Call proxy: runs the report that the report settings (jnCrystal.pCrystal*) name and opens it in the viewer window (jnCrystal.RunReportAndOpenViewerWindow).
Namespace Global.Singletons
    Public NotInheritable Class StaticHolder1442
        Public Shared Function Run() As Boolean
            Return Global.Report_Runner.jnCrystal.RunReportAndOpenViewerWindow()
        End Function
    End Class
End Namespace
