' Call proxy: empties the JSON object (Chilkat.JsonObject.Clear).
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder0959
        Public Shared Sub Invoke(json As Chilkat.JsonObject)
            json.Clear()
        End Sub
    End Class
End Namespace
