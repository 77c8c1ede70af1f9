' Call proxy: sets a list item's Image (the export format's icon).
Namespace Global.Singletons
    Friend NotInheritable Class StaticHolder059
        Public Shared Sub Assign(item As DevComponents.Editors.ComboItem, image As Image)
            item.Image = image
        End Sub
    End Class
End Namespace
