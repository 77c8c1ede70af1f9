' Call proxy: the file put last in the merge: the BurstMerge setting "LastFile" of the program's settings file ("" when none).
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder0825
        Public Shared Function GetValue() As String
            Return Global.Report_Runner.ReportRunner.jnGetJNRRSetting("BurstMerge", "LastFile").Replace("~", "")
        End Function
    End Class
End Namespace
