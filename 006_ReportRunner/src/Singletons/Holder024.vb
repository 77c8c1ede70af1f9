' Call proxy: lists the reports of a network folder in the viewer window (frmMAINViewer.LoadFiles).
Namespace Global.Singletons
    Friend NotInheritable Class Holder024
        Public Shared Sub Invoke(form As Global.Report_Runner.frmMAINViewer, path As String)
            form.LoadFiles(New System.IO.DirectoryInfo(path), "")
        End Sub
    End Class
End Namespace
