' Call proxy: sets a folder dialog's ShowNewFolderButton.
Namespace Global.Singletons
    Public NotInheritable Class Sentinel402
        Public Shared Sub SetShowNewFolderButton(dialog As FolderBrowserDialog, value As Boolean)
            dialog.ShowNewFolderButton = value
        End Sub
        Public Shared Sub Invoke(dialog As FolderBrowserDialog, value As Boolean)
            dialog.ShowNewFolderButton = value
        End Sub
    End Class
End Namespace
