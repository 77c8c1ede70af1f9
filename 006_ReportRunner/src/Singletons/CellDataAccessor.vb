' Call proxy: reads a grid cell's Value.
Namespace Global.Singletons
    Public NotInheritable Class CellDataAccessor
        Public Shared Function GetValue(cell As DataGridViewCell) As Object
            Return cell.Value
        End Function
    End Class
End Namespace
