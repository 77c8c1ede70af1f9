' Call proxy: forwards to the project's setting read, ReportRunner.jnGetJNRRSetting.
Namespace Global.Singletons
    Public NotInheritable Class RunnerSettingReader
        Public Shared Function Read(section As String, key As String) As String
            Return Global.Report_Runner.ReportRunner.jnGetJNRRSetting(section, key)
        End Function
    End Class
End Namespace
