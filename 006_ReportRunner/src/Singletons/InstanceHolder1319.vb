' Call proxy: loads a folder's sub-folders under its tree node (frmMAINViewer.LoadDirectories); False when they can't be read.
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder1319
        Public Shared Function Invoke(form As Global.Report_Runner.frmMAINViewer, node As DevComponents.AdvTree.Node, folder As System.IO.DirectoryInfo) As Boolean
            Return form.LoadDirectories(node, folder)
        End Function
    End Class
End Namespace
