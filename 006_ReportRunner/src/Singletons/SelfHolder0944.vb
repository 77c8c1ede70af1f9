' Call proxy: forwards to jnCrystal.AutoViewSavedReport (a queued saved report, the window title flag, seconds and zoom).
Namespace Global.Singletons
    Public NotInheritable Class SelfHolder0944
        Public Shared Function Invoke(fileName As String, hideWindowTitle As Boolean, seconds As Integer, zoom As Integer) As Boolean
            Return Global.Report_Runner.jnCrystal.AutoViewSavedReport(fileName, hideWindowTitle, seconds, zoom)
        End Function
    End Class
End Namespace
