' Call proxy: puts the burst output behind the template (when one is given) in the work folder (jnQuickPDF_MergeFileList).
Namespace Global.Singletons
    Friend NotInheritable Class BurstTemplateMerger
        Public Shared Function Process(fileName As String, extension As String, workFolder As String, templateFile As String) As Boolean
            Return BurstFileListMerger.Process(New ArrayList({fileName}), fileName, extension, workFolder, templateFile)
        End Function
    End Class
End Namespace
