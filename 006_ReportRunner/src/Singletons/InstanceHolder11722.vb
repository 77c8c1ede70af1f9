' Call proxy: forwards to Path.GetFileNameWithoutExtension (Combine adds the given suffix).
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder11722
        Public Shared Function GetBaseName(path As String) As String
            Return System.IO.Path.GetFileNameWithoutExtension(path)
        End Function
        Public Shared Function GetName(path As String) As String
            Return System.IO.Path.GetFileNameWithoutExtension(path)
        End Function
        Public Shared Function ToStringValue(path As String) As String
            Return System.IO.Path.GetFileNameWithoutExtension(path)
        End Function
        Public Shared Function Invoke(path As String) As String
            Return System.IO.Path.GetFileNameWithoutExtension(path)
        End Function
        Public Shared Function Combine(path As String, suffix As String) As String
            Return System.IO.Path.GetFileNameWithoutExtension(path) & suffix
        End Function
    End Class
End Namespace
