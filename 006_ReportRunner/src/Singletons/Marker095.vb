' Call proxy: whether a list holds a value (ArrayList.Contains).
Namespace Global.Singletons
    Friend NotInheritable Class Marker095
        Public Shared Function Contains(list As ArrayList, value As Object) As Boolean
            Return list.Contains(value)
        End Function
    End Class
End Namespace
