' Call proxy: loads the files of one kind from the searched folder and lists those holding the text (frmAnalyzeFindReplace.jnLoadFilesArray).
Namespace Global.Singletons
    Public NotInheritable Class Guava
        Public Shared Sub Execute(form As Global.Report_Runner.frmAnalyzeFindReplace, strType As String, strExtensionToScanFirst As String)
            form.jnLoadFilesArray(strType, strExtensionToScanFirst)
        End Sub
    End Class
End Namespace
