' Call proxy: the find-in-batches window's folder box (TextBoxFileName).
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder0837
        Public Shared Function Run(form As Global.Report_Runner.frmAnalyzeFindReplace) As DevComponents.DotNetBar.Controls.TextBoxX
            Return form.TextBoxFileName
        End Function
    End Class
End Namespace
