' Call proxy: lists one file if it holds the text (frmAnalyzeFindReplace.jnLoadFoundFileListIfStringFound).
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder13415
        Public Shared Sub Execute(form As Global.Report_Runner.frmAnalyzeFindReplace, strFileName As String, strType As String)
            form.jnLoadFoundFileListIfStringFound(strFileName, strType)
        End Sub
    End Class
End Namespace
