' Call proxy: whether each report asks for its logon (the setting PromptEachReportForLogon is YES).
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder06513
        Public Shared Function IsSet() As Boolean
            Return UCase(Global.Report_Runner.ReportRunner.jnGetJNRRSetting("LOGON", "PromptEachReportForLogon")) = "YES"
        End Function
    End Class
End Namespace
