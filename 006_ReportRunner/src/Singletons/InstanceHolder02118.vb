' Call proxy: reads a column collection's Count.
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder02118
        Public Shared Function GetValue(columns As DataColumnCollection) As Integer
            Return columns.Count
        End Function
    End Class
End Namespace
