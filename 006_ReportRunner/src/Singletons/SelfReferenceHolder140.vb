' Call proxy: where the burst output goes among the merged files: the BurstMerge setting "AttachmentOption" of the program's settings file ("" when none).
Namespace Global.Singletons
    Friend NotInheritable Class SelfReferenceHolder140
        Public Shared Function GetValue() As String
            Return Global.Report_Runner.ReportRunner.jnGetJNRRSetting("BurstMerge", "AttachmentOption").Replace("~", "")
        End Function
    End Class
End Namespace
