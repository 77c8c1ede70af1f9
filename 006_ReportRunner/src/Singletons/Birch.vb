' Call proxy: forwards to File.ReadAllText.
Namespace Global.Singletons
    Public NotInheritable Class Birch
        Public Shared Function ReadText(path As String) As String
            Return System.IO.File.ReadAllText(path)
        End Function
        Public Shared Function ReadAll(path As String) As String
            Return System.IO.File.ReadAllText(path)
        End Function
        Public Shared Function Execute(path As String) As String
            Return System.IO.File.ReadAllText(path)
        End Function
    End Class
End Namespace
