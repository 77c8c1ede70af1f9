' Call proxy: forwards to Environment.GetFolderPath.
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder08317
        Public Shared Function GetFolder(folder As Environment.SpecialFolder) As String
            Return Environment.GetFolderPath(folder)
        End Function
    End Class
End Namespace
