' Call proxy: loads a JSON token file (Chilkat.JsonObject.LoadFile).
Namespace Global.Singletons
    Public NotInheritable Class SingletonMarker056
        Public Shared Function Invoke(json As Chilkat.JsonObject, path As String) As Boolean
            Return json.LoadFile(path)
        End Function
    End Class
End Namespace
