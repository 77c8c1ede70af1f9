' Call proxy: the work folder of the merge: the BurstMerge setting "WorkFolder" of the program's settings file ("" when none).
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder03020
        Public Shared Function GetValue() As String
            Return Global.Report_Runner.ReportRunner.jnGetJNRRSetting("BurstMerge", "WorkFolder").Replace("~", "")
        End Function
    End Class
End Namespace
