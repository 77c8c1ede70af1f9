' Call proxy: removes an item from a list (ArrayList.Remove).
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder10121
        Public Shared Sub Remove(list As ArrayList, item As Object)
            list.Remove(item)
        End Sub
    End Class
End Namespace
