' Call proxy: deletes a folder and what it holds (Directory.Delete, recursive).
Namespace Global.Singletons
    Public NotInheritable Class SentinelVortex
        Public Shared Sub Invoke(path As String)
            System.IO.Directory.Delete(path, True)
        End Sub
    End Class
End Namespace
