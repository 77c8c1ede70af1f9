' Call proxy: the folder the burst outputs are written to: the BurstMerge setting "CRTOutputFolder" of the program's settings file ("" when none).
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder972
        Public Shared Function GetValue() As String
            Return Global.Report_Runner.ReportRunner.jnGetJNRRSetting("BurstMerge", "CRTOutputFolder").Replace("~", "")
        End Function
    End Class
End Namespace
