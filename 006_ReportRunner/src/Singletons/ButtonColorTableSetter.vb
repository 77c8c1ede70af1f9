' Call proxy: sets a button item's ColorTable.
Namespace Global.Singletons
    Public NotInheritable Class ButtonColorTableSetter
        Public Shared Sub SetColor(item As Object, value As Integer)
            item.ColorTable = value
        End Sub
    End Class
End Namespace
