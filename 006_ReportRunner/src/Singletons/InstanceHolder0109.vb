' Call proxy: the viewer window's report list (ListViewExReportFileList).
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder0109
        Public Shared Function GetControl(form As Global.Report_Runner.frmMAINViewer) As DevComponents.DotNetBar.Controls.ListViewEx
            Return form.ListViewExReportFileList
        End Function
    End Class
End Namespace
