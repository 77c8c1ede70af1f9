' Call proxy: selects a node of the folder tree (nothing when there is none).
Namespace Global.Singletons
    Friend NotInheritable Class TreeNodeSelector
        Public Shared Sub SelectTreePath(tree As DevComponents.AdvTree.AdvTree, node As DevComponents.AdvTree.Node)
            If node IsNot Nothing Then tree.SelectNode(node, DevComponents.AdvTree.eTreeAction.Code)
        End Sub
    End Class
End Namespace
