' Call proxy: reads a field of a data row (row(name)).
Namespace Global.Singletons
    Public NotInheritable Class RowFieldReader
        Public Shared Function GetItem(row As Object, field As Object) As Object
            Return row(field)
        End Function
    End Class
End Namespace
