' Call proxy: the extension of the merged files: the BurstMerge setting "Extension" of the program's settings file ("" when none).
Namespace Global.Singletons
    Friend NotInheritable Class ExtensionSource
        Public Shared Function GetValue() As String
            Return Global.Report_Runner.ReportRunner.jnGetJNRRSetting("BurstMerge", "Extension").Replace("~", "")
        End Function
    End Class
End Namespace
