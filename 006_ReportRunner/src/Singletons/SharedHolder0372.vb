' Call proxy: sets a folder dialog's Description.
Namespace Global.Singletons
    Public NotInheritable Class SharedHolder0372
        Public Shared Sub SetDescription(dialog As FolderBrowserDialog, value As String)
            dialog.Description = value
        End Sub
        Public Shared Sub Invoke(dialog As FolderBrowserDialog, value As String)
            dialog.Description = value
        End Sub
    End Class
End Namespace
