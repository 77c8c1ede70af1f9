' Call proxy: the viewer window's folder tree when the start folder is a network path: the start path as the tree's selected node path, made visible.
Namespace Global.Singletons
    Friend NotInheritable Class TreeNoDirectoryHandler
        Public Shared Sub Handle(form As Global.Report_Runner.frmMAINViewer)
            If form.treeFiles.SelectedNode IsNot Nothing Then form.treeFiles.SelectedNode.EnsureVisible()
        End Sub
    End Class
End Namespace
