' Call proxy: whether a folder tree node stands for a drive, a folder or a network path (its Tag holds it).
Namespace Global.Singletons
    Friend NotInheritable Class TreeNodeIsFolder
        Public Shared Function GetValue(node As DevComponents.AdvTree.Node) As Boolean
            Return node IsNot Nothing AndAlso node.Tag IsNot Nothing
        End Function
    End Class
End Namespace
