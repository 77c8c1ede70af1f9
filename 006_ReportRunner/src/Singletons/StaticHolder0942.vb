' Call proxy: the job window's the folder dialog (FolderBrowseDialog1).
Namespace Global.Singletons
    Friend NotInheritable Class StaticHolder0942
        Public Shared Function GetFolderDialog(form As Global.Report_Runner.frmJob) As FolderBrowserDialog
            Return form.FolderBrowseDialog1
        End Function
    End Class
End Namespace
