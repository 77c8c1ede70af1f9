' Call proxy: the last write time of a file (File.GetLastWriteTime).
Namespace Global.Singletons
    Public NotInheritable Class FileDateReader
        Public Shared Function Read(fileName As String) As Date
            Return System.IO.File.GetLastWriteTime(fileName)
        End Function
    End Class
End Namespace
