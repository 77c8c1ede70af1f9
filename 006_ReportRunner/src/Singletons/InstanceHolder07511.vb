' Call proxy: sets a folder dialog's SelectedPath.
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder07511
        Public Shared Sub Invoke(dialog As FolderBrowserDialog, value As String)
            dialog.SelectedPath = value
        End Sub
        Public Shared Sub SetSelectedPath(dialog As FolderBrowserDialog, value As String)
            dialog.SelectedPath = value
        End Sub
    End Class
End Namespace
