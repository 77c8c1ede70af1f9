' Call proxy: sets an item's tooltip (the whole news line behind the shown part).
Namespace Global.Singletons
    Public NotInheritable Class Sentinel922
        Public Shared Sub SetCaption(item As DevComponents.DotNetBar.BaseItem, value As String)
            item.Tooltip = value
        End Sub
    End Class
End Namespace
