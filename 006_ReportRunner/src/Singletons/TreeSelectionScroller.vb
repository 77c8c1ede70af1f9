' Call proxy: scrolls the viewer window's folder tree to its selected node.
Namespace Global.Singletons
    Friend NotInheritable Class TreeSelectionScroller
        Public Shared Sub Scroll(form As Global.Report_Runner.frmMAINViewer)
            If form.treeFiles.SelectedNode IsNot Nothing Then form.treeFiles.SelectedNode.EnsureVisible()
        End Sub
        Public Shared Sub Invoke(form As Global.Report_Runner.frmMAINViewer)
            Scroll(form)
        End Sub
    End Class
End Namespace
