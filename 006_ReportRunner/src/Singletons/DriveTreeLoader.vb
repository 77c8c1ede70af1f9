' Call proxy: fills the viewer window's folder tree with the machine's drives, one node a drive that stands for it
' (its Tag), ready to load its folders when it is expanded or clicked (the tree code of frmMAINViewer.6/.7/.10).
Namespace Global.Singletons
    Friend NotInheritable Class DriveTreeLoader
        Public Shared Sub Initialize(form As Global.Report_Runner.frmMAINViewer)
            form.treeFiles.BeginUpdate()
            form.treeFiles.Nodes.Clear()
            For Each drive As System.IO.DriveInfo In System.IO.DriveInfo.GetDrives()
                If Not drive.IsReady Then Continue For
                Dim node As New DevComponents.AdvTree.Node(drive.Name)
                node.Tag = drive
                node.Cells.Add(New DevComponents.AdvTree.Cell(drive.DriveType.ToString()))
                node.ExpandVisibility = DevComponents.AdvTree.eNodeExpandVisibility.Visible
                form.treeFiles.Nodes.Add(node)
            Next
            form.treeFiles.EndUpdate()
        End Sub
    End Class
End Namespace
