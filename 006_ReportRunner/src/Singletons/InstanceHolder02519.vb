' Call proxy: sets a grid column's HeaderText.
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder02519
        Public Shared Sub SetValue(column As DataGridViewColumn, value As String)
            column.HeaderText = value
        End Sub
    End Class
End Namespace
