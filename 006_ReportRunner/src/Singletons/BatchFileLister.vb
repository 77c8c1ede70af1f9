' Call proxy: fills the list with the batch files of a folder (jnClassReportRunnerStatisticsToSQL.jnParseDirectoryForBatchXMLFilesAndLoadArrayList).
Namespace Global.Singletons
    Public NotInheritable Class BatchFileLister
        Public Shared Sub Run(statistics As Global.Report_Runner.jnClassReportRunnerStatisticsToSQL, strDirectory As String, list As ArrayList, strExtensionToScanFirst As String)
            statistics.jnParseDirectoryForBatchXMLFilesAndLoadArrayList(strDirectory, list, strExtensionToScanFirst)
        End Sub
    End Class
End Namespace
