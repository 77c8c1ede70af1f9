' Call proxy: the find-in-batches window's find box (TextBoxFindSearch).
Namespace Global.Singletons
    Public NotInheritable Class SingletonHolder0928
        Public Shared Function Run(form As Global.Report_Runner.frmAnalyzeFindReplace) As DevComponents.DotNetBar.Controls.TextBoxX
            Return form.TextBoxFindSearch
        End Function
    End Class
End Namespace
