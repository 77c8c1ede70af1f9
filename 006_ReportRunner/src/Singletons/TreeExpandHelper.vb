' Call proxy: shows the wait cursor over a tree while its nodes load.
Namespace Global.Singletons
    Friend NotInheritable Class TreeExpandHelper
        Public Shared Sub GetValue(tree As DevComponents.AdvTree.AdvTree)
            tree.UseWaitCursor = True
        End Sub
    End Class
End Namespace
