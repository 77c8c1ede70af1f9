' Call proxy: sets whether a tree shows the wait cursor.
Namespace Global.Singletons
    Friend NotInheritable Class SentinelHolder092
        Public Shared Sub GetValue(tree As DevComponents.AdvTree.AdvTree, value As Boolean)
            tree.UseWaitCursor = value
        End Sub
    End Class
End Namespace
