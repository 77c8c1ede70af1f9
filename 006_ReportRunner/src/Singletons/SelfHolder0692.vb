' Call proxy: forwards to the Documentor window's folder dialog, frmMAINDocumentor.FolderBrowserDialog1.
Namespace Global.Singletons
    Public NotInheritable Class SelfHolder0692
        Public Shared Function GetFolderDialog(form As Global.Report_Runner.frmMAINDocumentor) As FolderBrowserDialog
            Return form.FolderBrowserDialog1
        End Function
    End Class
End Namespace
