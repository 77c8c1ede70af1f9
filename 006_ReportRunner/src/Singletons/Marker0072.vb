' Call proxy: loads a network folder's sub-folders under its tree node (frmMAINViewer.LoadDirectories).
Namespace Global.Singletons
    Friend NotInheritable Class Marker0072
        Public Shared Function Invoke(form As Global.Report_Runner.frmMAINViewer, node As DevComponents.AdvTree.Node, path As String) As Boolean
            Return form.LoadDirectories(node, New System.IO.DirectoryInfo(path))
        End Function
    End Class
End Namespace
