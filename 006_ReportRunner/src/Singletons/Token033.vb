' Call proxy: forwards to jnClassReportRunnerDocumentor.LoopDirectoryAndDocumentReports (the folder, and its subfolders unless the flag says this folder only).
Namespace Global.Singletons
    Public NotInheritable Class Token033
        Public Shared Sub LoadDocument(documentor As Global.Report_Runner.jnClassReportRunnerDocumentor, folder As String, thisFolderOnly As Boolean)
            documentor.LoopDirectoryAndDocumentReports(folder, thisFolderOnly)
        End Sub
    End Class
End Namespace
