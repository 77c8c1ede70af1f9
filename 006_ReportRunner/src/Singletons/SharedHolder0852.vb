' Call proxy: the find-in-batches window's list of files found (ListViewExFoundFileList).
Namespace Global.Singletons
    Public NotInheritable Class SharedHolder0852
        Public Shared Function Run(form As Global.Report_Runner.frmAnalyzeFindReplace) As DevComponents.DotNetBar.Controls.ListViewEx
            Return form.ListViewExFoundFileList
        End Function
    End Class
End Namespace
