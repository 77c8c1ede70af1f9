' Call proxy: sets a button's colour table.
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder01719
        Public Shared Sub Invoke(item As Object, value As Integer)
            item.ColorTable = value
        End Sub
    End Class
End Namespace
