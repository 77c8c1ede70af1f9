' Call proxy: a new Chilkat.JsonObject.
Namespace Global.Singletons
    Public NotInheritable Class SingletonHolder0979
        Public Shared Function Execute() As Chilkat.JsonObject
            Return New Chilkat.JsonObject()
        End Function
    End Class
End Namespace
