' Call proxy: forwards to Directory.Exists.
Namespace Global.Singletons
    Public NotInheritable Class SelfHolder115
        Public Shared Function Exists(path As String) As Boolean
            ' Gives False, not an exception, for Nothing, an empty path or a file's path.
            Return System.IO.Directory.Exists(path)
        End Function
    End Class
End Namespace
