' Call proxy: lists the reports of a folder, or of an enterprise report type, in the viewer window (frmMAINViewer.LoadFiles).
Namespace Global.Singletons
    Friend NotInheritable Class SingletonHolder04411
        Public Shared Sub Invoke(form As Global.Report_Runner.frmMAINViewer, folder As System.IO.DirectoryInfo, enterpriseType As String)
            form.LoadFiles(folder, enterpriseType)
        End Sub
    End Class
End Namespace
