' Call proxy: prepares the viewer window's report list for its columns: lets the list redraw.
Namespace Global.Singletons
    Friend NotInheritable Class SingletonHolder09710
        Public Shared Sub Prepare(form As Global.Report_Runner.frmMAINViewer)
            form.ListViewExReportFileList.Refresh()
        End Sub
    End Class
End Namespace
