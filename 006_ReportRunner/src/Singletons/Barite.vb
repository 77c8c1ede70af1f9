' Call proxy: a tree node's child nodes.
Namespace Global.Singletons
    Friend NotInheritable Class Barite
        Public Shared Function GetValue(node As DevComponents.AdvTree.Node) As TreeNodeCollection
            Return node.Nodes
        End Function
    End Class
End Namespace
