' Call proxy: merges the listed PDFs into the burst output file (jnQuickPDF_MergeFileList).
Namespace Global.Singletons
    Friend NotInheritable Class BurstFileListMerger
        Public Shared Function Process(files As ArrayList, fileName As String, extension As String, workFolder As String, templateFile As String) As Boolean
            Dim list As New ArrayList
            ' The template, when given, goes first, so the listed files follow it in the merged
            ' output.
            If templateFile <> "" Then list.Add(templateFile)
            list.AddRange(files)
            ' The merge is written under the output's file name in the work folder, or beside the
            ' output when no work folder is given; e.g. C:\W and D:\out\a.pdf give C:\W\a.pdf.
            Dim strMerged As String = System.IO.Path.Combine(If(workFolder <> "", workFolder, System.IO.Path.GetDirectoryName(fileName)), System.IO.Path.GetFileName(fileName))
            If Not Global.Report_Runner.jnQuickPDF.jnQuickPDF_MergeFileList(list, strMerged, "", "", "") Then Return False
            ' When the merge landed elsewhere, it is copied over the output file.
            If Not String.Equals(strMerged, fileName, StringComparison.OrdinalIgnoreCase) Then System.IO.File.Copy(strMerged, fileName, True)
            Return True
        End Function
    End Class
End Namespace
