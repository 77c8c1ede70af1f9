' Call proxy: forwards to the project's decrypting setting read, ReportRunner.jnGetJNRRSettingDECRYPTED.
Namespace Global.Singletons
    Public NotInheritable Class StringJoiner
        Public Shared Function GetString(section As String, key As String) As String
            Return Global.Report_Runner.ReportRunner.jnGetJNRRSettingDECRYPTED(section, key)
        End Function
        Public Shared Function GetValue(section As String, key As String) As String
            Return Global.Report_Runner.ReportRunner.jnGetJNRRSettingDECRYPTED(section, key)
        End Function
    End Class
End Namespace
