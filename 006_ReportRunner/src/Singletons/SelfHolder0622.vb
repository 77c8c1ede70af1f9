' Call proxy: sets a list item's Text.
Namespace Global.Singletons
    Friend NotInheritable Class SelfHolder0622
        Public Shared Sub SetText(item As DevComponents.Editors.ComboItem, text As String)
            item.Text = text
        End Sub
    End Class
End Namespace
