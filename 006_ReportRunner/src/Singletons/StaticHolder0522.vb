' Call proxy: forwards to Path.GetExtension.
Namespace Global.Singletons
    Public NotInheritable Class StaticHolder0522
        Public Shared Function Execute(path As String) As String
            Return System.IO.Path.GetExtension(path)
        End Function
        Public Shared Function GetPart(path As String) As String
            Return System.IO.Path.GetExtension(path)
        End Function
    End Class
End Namespace
