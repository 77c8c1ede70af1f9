' Call proxy: sets an item's Image.
Namespace Global.Singletons
    Public NotInheritable Class ControlTagSetter
        Public Shared Sub SetValue(item As Object, value As Image)
            item.Image = value
        End Sub
        Public Shared Sub SetImage(item As Object, value As Image)
            item.Image = value
        End Sub
    End Class
End Namespace
