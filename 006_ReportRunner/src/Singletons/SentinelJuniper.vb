' Call proxy: a new empty temp file of a unique name (FileSystem.GetTempFileName).
Namespace Global.Singletons
    Public NotInheritable Class SentinelJuniper
        Public Shared Function GetValue(fileSystem As Microsoft.VisualBasic.MyServices.FileSystemProxy) As String
            Return fileSystem.GetTempFileName()
        End Function
    End Class
End Namespace
