' Call proxy: a value as an object (the property value read for the log).
Namespace Global.Singletons
    Friend NotInheritable Class SingletonHolder0758
        Public Shared Function ToObject(value As Object) As Object
            Return value
        End Function
    End Class
End Namespace
