' Call proxy: sets a grid column's Name.
Namespace Global.Singletons
    Public NotInheritable Class SingletonHolder059
        Public Shared Sub SetValue(column As DataGridViewColumn, value As String)
            column.Name = value
        End Sub
    End Class
End Namespace
