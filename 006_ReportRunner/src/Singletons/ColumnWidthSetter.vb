' Call proxy: sets a grid column's Width.
Namespace Global.Singletons
    Public NotInheritable Class ColumnWidthSetter
        Public Shared Sub SetValue(column As DataGridViewColumn, value As Single)
            column.Width = Math.Max(column.MinimumWidth, CInt(value))
        End Sub
    End Class
End Namespace
