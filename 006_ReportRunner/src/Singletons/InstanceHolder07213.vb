' Call proxy: selects a node of a tree, saying what selected it (AdvTree.SelectNode).
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder07213
        Public Shared Sub GetValue(tree As DevComponents.AdvTree.AdvTree, node As DevComponents.AdvTree.Node, action As DevComponents.AdvTree.eTreeAction)
            tree.SelectNode(node, action)
        End Sub
    End Class
End Namespace
