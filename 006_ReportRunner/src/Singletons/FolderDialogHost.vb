' Call proxy: the export window's folder dialog (FolderBrowseDialog1).
Namespace Global.Singletons
    Friend NotInheritable Class FolderDialogHost
        Public Shared Function Invoke(form As Global.Report_Runner.frmCrystalViewerExportOptions) As FolderBrowserDialog
            Return form.FolderBrowseDialog1
        End Function
    End Class
End Namespace
