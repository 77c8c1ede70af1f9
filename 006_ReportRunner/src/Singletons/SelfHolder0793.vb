' Call proxy: a value of the loaded JSON by its path (Chilkat.JsonObject.StringOf).
Namespace Global.Singletons
    Public NotInheritable Class SelfHolder0793
        Public Shared Function Invoke(json As Chilkat.JsonObject, jsonPath As String) As String
            Return json.StringOf(jsonPath)
        End Function
    End Class
End Namespace
