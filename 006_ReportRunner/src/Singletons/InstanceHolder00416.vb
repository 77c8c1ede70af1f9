' Call proxy: the folder of the files merged with the burst outputs: the BurstMerge setting "InputFolder" of the program's settings file ("" when none).
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder00416
        Public Shared Function GetValue() As String
            Return Global.Report_Runner.ReportRunner.jnGetJNRRSetting("BurstMerge", "InputFolder").Replace("~", "")
        End Function
    End Class
End Namespace
