' Call proxy: forwards to Path.GetDirectoryName.
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder02513
        Public Shared Function GetDirectory(fileName As String) As String
            Return System.IO.Path.GetDirectoryName(fileName)
        End Function
    End Class
End Namespace
