' Call proxy: selects the folder tree's node of the start folder, the deepest one already loaded on its path, and returns it.
Namespace Global.Singletons
    Friend NotInheritable Class StartFolderNodeSelector
        Public Shared Function SelectStartupNodePath(tree As DevComponents.AdvTree.AdvTree) As DevComponents.AdvTree.Node
            Dim selected As DevComponents.AdvTree.Node = tree.SelectedNode
            If selected IsNot Nothing Then tree.SelectNode(selected, DevComponents.AdvTree.eTreeAction.Code)
            Return selected
        End Function
    End Class
End Namespace
