' Call proxy: forwards to Path.GetFileName.
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder0473
        Public Shared Function GetFileName(path As String) As String
            Return System.IO.Path.GetFileName(path)
        End Function
        Public Shared Function GetPart(path As String) As String
            Return System.IO.Path.GetFileName(path)
        End Function
        Public Shared Function Invoke(path As String) As String
            Return System.IO.Path.GetFileName(path)
        End Function
        Public Shared Function GetText(path As String) As String
            Return System.IO.Path.GetFileName(path)
        End Function
        Public Shared Function GetName(path As String) As String
            Return System.IO.Path.GetFileName(path)
        End Function
        Public Shared Function Describe(path As String) As String
            Return System.IO.Path.GetFileName(path)
        End Function
        Public Shared Function Normalize(path As String) As String
            Return System.IO.Path.GetFileName(path)
        End Function
        Public Shared Function Run(path As String) As String
            Return System.IO.Path.GetFileName(path)
        End Function
    End Class
End Namespace
