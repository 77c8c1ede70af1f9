' Call proxy: makes a new item of a list (ComboItem).
Namespace Global.Singletons
    Friend NotInheritable Class EmptySentinel
        Public Shared Function CreateItem() As DevComponents.Editors.ComboItem
            Return New DevComponents.Editors.ComboItem()
        End Function
    End Class
End Namespace
