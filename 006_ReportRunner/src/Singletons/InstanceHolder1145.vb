' Call proxy: fills the viewer window's folder tree with the machine's drives (frmMAINViewer.LoadAllDrives).
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder1145
        Public Shared Sub Initialize(form As Global.Report_Runner.frmMAINViewer)
            form.LoadAllDrives()
        End Sub
    End Class
End Namespace
