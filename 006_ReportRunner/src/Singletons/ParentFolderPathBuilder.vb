' Call proxy: forwards to Path.GetDirectoryName (Combine joins the further parts to it).
Namespace Global.Singletons
    Public NotInheritable Class ParentFolderPathBuilder
        Public Shared Function Combine(path As String, ParamArray rest As String()) As String
            Return System.IO.Path.GetDirectoryName(path) & String.Concat(rest)
        End Function
    End Class
End Namespace
