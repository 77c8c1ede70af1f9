' Call proxy: reads a folder dialog's SelectedPath.
Namespace Global.Singletons
    Public NotInheritable Class SentinelHolder018
        Public Shared Function GetSelectedPath(dialog As FolderBrowserDialog) As String
            Return dialog.SelectedPath
        End Function
        Public Shared Function Invoke(dialog As FolderBrowserDialog) As String
            Return dialog.SelectedPath
        End Function
    End Class
End Namespace
