' Call proxy: the last write time of a file (FileInfo.LastWriteTime).
Namespace Global.Singletons
    Public NotInheritable Class SelfReferenceHolder111
        Public Shared Function GetTime(fileInfo As System.IO.FileInfo) As Date
            Return fileInfo.LastWriteTime
        End Function
    End Class
End Namespace
