' Call proxy: the number of nodes in a collection.
Namespace Global.Singletons
    Friend NotInheritable Class Fennel2
        Public Shared Function GetValue(nodes As TreeNodeCollection) As Integer
            Return nodes.Count
        End Function
    End Class
End Namespace
