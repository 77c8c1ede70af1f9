' Call proxy: forwards to Directory.GetFiles.
Namespace Global.Singletons
    Public NotInheritable Class ScriptService
        Public Shared Function GetFiles(path As String) As String()
            Return System.IO.Directory.GetFiles(path)
        End Function
    End Class
End Namespace
