' Call proxy: reads a list's Items.
Namespace Global.Singletons
    Public NotInheritable Class ListItemsReader
        Public Shared Function GetItems(control As Object) As Object
            Return control.Items
        End Function
    End Class
End Namespace
