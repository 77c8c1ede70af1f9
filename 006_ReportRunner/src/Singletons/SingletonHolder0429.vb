' Call proxy: the viewer window's folder tree (treeFiles, the folder tree MyTreeView).
Namespace Global.Singletons
    Friend NotInheritable Class SingletonHolder0429
        Public Shared Function GetControl(form As Global.Report_Runner.frmMAINViewer) As DevComponents.AdvTree.AdvTree
            Return form.treeFiles
        End Function
    End Class
End Namespace
