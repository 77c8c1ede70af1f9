' Call proxy: reads an item's tooltip (the whole news line set by Sentinel922.SetCaption).
Namespace Global.Singletons
    Public NotInheritable Class SingletonHolder03913
        Public Shared Function GetText(item As DevComponents.DotNetBar.BaseItem) As Object
            Return item.Tooltip
        End Function
    End Class
End Namespace
