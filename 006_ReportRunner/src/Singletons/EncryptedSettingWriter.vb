' Call proxy: forwards to the project's encrypting setting write, ReportRunner.jnSetJNRRSettingENCRYPTED.
Namespace Global.Singletons
    ''' <summary>
    ''' Write and Save are interchangeable: both pass all four arguments unchanged to the same
    ''' encrypting write, with skipFreeEditionCheck False when the caller leaves it out.
    ''' </summary>
    Public NotInheritable Class EncryptedSettingWriter
        Public Shared Sub Write(section As String, key As String, value As String, Optional skipFreeEditionCheck As Boolean = False)
            Global.Report_Runner.ReportRunner.jnSetJNRRSettingENCRYPTED(section, key, value, skipFreeEditionCheck)
        End Sub
        Public Shared Sub Save(section As String, key As String, value As String, Optional skipFreeEditionCheck As Boolean = False)
            Global.Report_Runner.ReportRunner.jnSetJNRRSettingENCRYPTED(section, key, value, skipFreeEditionCheck)
        End Sub
    End Class
End Namespace
