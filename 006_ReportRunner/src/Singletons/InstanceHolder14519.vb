' Call proxy: sets when a tree node shows its expand sign.
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder14519
        Public Shared Sub GetValue(node As DevComponents.AdvTree.Node, visibility As DevComponents.AdvTree.eNodeExpandVisibility)
            node.ExpandVisibility = visibility
        End Sub
    End Class
End Namespace
