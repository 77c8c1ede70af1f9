' Call proxy: sets an item of a list (list(index) = value).
Namespace Global.Singletons
    Friend NotInheritable Class StaticHolder0812
        Public Shared Sub SetItem(list As IList, index As Integer, value As Object)
            list(index) = value
        End Sub
    End Class
End Namespace
