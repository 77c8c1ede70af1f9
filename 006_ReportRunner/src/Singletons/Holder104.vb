' Call proxy: sets a grid column's DataPropertyName (the table column it shows).
Namespace Global.Singletons
    Public NotInheritable Class Holder104
        Public Shared Sub SetValue(column As DataGridViewColumn, value As String)
            column.DataPropertyName = value
        End Sub
    End Class
End Namespace
