' Call proxy: writes the system state setting that the runs check (ReportRunner.jnSetJNRRSetting, the setting read at
' frmMAINBatch.RunButton.vb:42 and ReportRunner_Props_and_Vars.vb:56).
Namespace Global.Singletons
    Friend NotInheritable Class SystemStateWriter
        Public Shared Sub Write(state As String)
            Global.Report_Runner.ReportRunner.jnSetJNRRSetting(StringResources.GetString(47460), StringResources.GetString(47473), state)
        End Sub
    End Class
End Namespace
