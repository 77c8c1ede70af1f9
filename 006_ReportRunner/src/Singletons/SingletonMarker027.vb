' Call proxy: forwards to the project's setting write, ReportRunner.jnSetJNRRSetting.
Namespace Global.Singletons
    Public NotInheritable Class SingletonMarker027
        Public Shared Sub SaveValue(section As String, key As String, value As String)
            Global.Report_Runner.ReportRunner.jnSetJNRRSetting(section, key, value)
        End Sub
        Public Shared Sub Write(section As String, key As String, value As String)
            Global.Report_Runner.ReportRunner.jnSetJNRRSetting(section, key, value)
        End Sub
        Public Shared Sub Save(section As String, key As String, value As String)
            Global.Report_Runner.ReportRunner.jnSetJNRRSetting(section, key, value)
        End Sub
        Public Shared Sub Execute(section As String, key As String, value As String)
            Global.Report_Runner.ReportRunner.jnSetJNRRSetting(section, key, value)
        End Sub
        Public Shared Sub Invoke(section As String, key As String, value As String)
            Global.Report_Runner.ReportRunner.jnSetJNRRSetting(section, key, value)
        End Sub
    End Class
End Namespace
