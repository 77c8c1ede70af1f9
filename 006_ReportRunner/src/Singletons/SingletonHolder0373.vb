' Call proxy: forwards to Environment.GetFolderPath.
Namespace Global.Singletons
    Public NotInheritable Class SingletonHolder0373
        Public Shared Function Apply(folder As Environment.SpecialFolder) As String
            ' Gives an empty string, not an exception, when that folder doesn't exist here.
            Return Environment.GetFolderPath(folder)
        End Function
    End Class
End Namespace
