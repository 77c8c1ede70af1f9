' Call proxy: the viewer window's folder tree (MyTreeView).
Namespace Global.Singletons
    Friend NotInheritable Class FormAccessor
        Public Shared Function GetValue(form As Global.Report_Runner.frmMAINViewer) As DevComponents.AdvTree.AdvTree
            Return form.MyTreeView
        End Function
        Public Shared Function GetForm(form As Global.Report_Runner.frmMAINViewer) As DevComponents.AdvTree.AdvTree
            Return form.MyTreeView
        End Function
    End Class
End Namespace
