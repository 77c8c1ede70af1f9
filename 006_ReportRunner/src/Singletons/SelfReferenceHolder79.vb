' Call proxy: the merge template file: the BurstMerge setting "TemplateFile" of the program's settings file ("" when none).
Namespace Global.Singletons
    Friend NotInheritable Class SelfReferenceHolder79
        Public Shared Function GetValue() As String
            Return Global.Report_Runner.ReportRunner.jnGetJNRRSetting("BurstMerge", "TemplateFile").Replace("~", "")
        End Function
    End Class
End Namespace
