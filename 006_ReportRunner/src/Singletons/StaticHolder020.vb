' Call proxy: the file put first in the merge: the BurstMerge setting "FirstFile" of the program's settings file ("" when none).
Namespace Global.Singletons
    Friend NotInheritable Class StaticHolder020
        Public Shared Function GetValue() As String
            Return Global.Report_Runner.ReportRunner.jnGetJNRRSetting("BurstMerge", "FirstFile").Replace("~", "")
        End Function
    End Class
End Namespace
