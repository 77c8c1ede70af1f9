' Call proxy: sets a row's or item's Selected.
Namespace Global.Singletons
    Public NotInheritable Class SingletonMarker036
        Public Shared Sub SetValue(item As Object, value As Boolean)
            item.Selected = value
        End Sub
        Public Shared Sub SetSelected(item As Object, value As Boolean)
            item.Selected = value
        End Sub
    End Class
End Namespace
