' Call proxy: the FileInfo of a file (FileSystem.GetFileInfo).
Namespace Global.Singletons
    Public NotInheritable Class Vervain
        Public Shared Function GetEntry(fileSystem As Microsoft.VisualBasic.MyServices.FileSystemProxy, fileName As String) As System.IO.FileInfo
            Return fileSystem.GetFileInfo(fileName)
        End Function
    End Class
End Namespace
