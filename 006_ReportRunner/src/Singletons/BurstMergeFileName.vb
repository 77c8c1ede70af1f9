' Call proxy: the file name the merged burst output is copied to: the BurstMerge setting "FileNameToUse" ("" keeps the name).
Namespace Global.Singletons
    Friend NotInheritable Class BurstMergeFileName
        Public Shared Function GetValue(flag As Boolean) As String
            Return Global.Report_Runner.ReportRunner.jnGetJNRRSetting("BurstMerge", "FileNameToUse").Replace("~", "")
        End Function
    End Class
End Namespace
