' Call proxy: the burst-merge option: the BurstMerge setting "Option" of the program's settings file ("" when none).
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder0715
        Public Shared Function GetValue() As String
            Return Global.Report_Runner.ReportRunner.jnGetJNRRSetting("BurstMerge", "Option").Replace("~", "")
        End Function
    End Class
End Namespace
