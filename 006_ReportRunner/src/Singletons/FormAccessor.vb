' Call proxy: the viewer window's folder tree (treeFiles, the folder tree MyTreeView).
Namespace Global.Singletons
    Friend NotInheritable Class FormAccessor
        Public Shared Function GetValue(form As Global.Report_Runner.frmMAINViewer) As DevComponents.AdvTree.AdvTree
            Return form.treeFiles
        End Function
        Public Shared Function GetForm(form As Global.Report_Runner.frmMAINViewer) As DevComponents.AdvTree.AdvTree
            Return form.treeFiles
        End Function
        ' The DSN list whose selected entry jnSaveViewerSettings keeps (ComboBoxOverrideDSN).
        Public Shared Function GetControl(form As Global.Report_Runner.frmMAINViewer) As DevComponents.DotNetBar.Controls.ComboBoxEx
            Return form.ComboBoxOverrideDSN
        End Function
    End Class
End Namespace
