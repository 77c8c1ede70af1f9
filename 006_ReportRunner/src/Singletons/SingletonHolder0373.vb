' Call proxy: forwards to Environment.GetFolderPath.
Namespace Global.Singletons
    Public NotInheritable Class SingletonHolder0373
        Public Shared Function Resolve(folder As Environment.SpecialFolder) As String
            Return Environment.GetFolderPath(folder)
        End Function
        Public Shared Function Invoke(folder As Environment.SpecialFolder) As String
            Return Environment.GetFolderPath(folder)
        End Function
        Public Shared Function Apply(folder As Environment.SpecialFolder) As String
            Return Environment.GetFolderPath(folder)
        End Function
        Public Shared Function GetFolder(folder As Environment.SpecialFolder) As String
            Return Environment.GetFolderPath(folder)
        End Function
        Public Shared Function ToText(folder As Environment.SpecialFolder) As String
            Return Environment.GetFolderPath(folder)
        End Function
    End Class
End Namespace
