' Call proxy: reads a table column by its index.
Namespace Global.Singletons
    Public NotInheritable Class SharedHolder0972
        Public Shared Function GetValue(columns As DataColumnCollection, index As Integer) As DataColumn
            Return columns(index)
        End Function
    End Class
End Namespace
