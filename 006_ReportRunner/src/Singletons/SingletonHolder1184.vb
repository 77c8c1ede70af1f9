' Call proxy: sets a folder dialog's RootFolder.
Namespace Global.Singletons
    Public NotInheritable Class SingletonHolder1184
        Public Shared Sub SetRootFolder(dialog As FolderBrowserDialog, value As Environment.SpecialFolder)
            dialog.RootFolder = value
        End Sub
        Public Shared Sub Invoke(dialog As FolderBrowserDialog, value As Environment.SpecialFolder)
            dialog.RootFolder = value
        End Sub
    End Class
End Namespace
