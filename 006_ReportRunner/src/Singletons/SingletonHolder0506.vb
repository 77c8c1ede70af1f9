' Call proxy: the find-in-batches window's match-case choice (CheckBoxSearchCaseSensitive).
Namespace Global.Singletons
    Public NotInheritable Class SingletonHolder0506
        Public Shared Function Run(form As Global.Report_Runner.frmAnalyzeFindReplace) As DevComponents.DotNetBar.Controls.CheckBoxX
            Return form.CheckBoxSearchCaseSensitive
        End Function
    End Class
End Namespace
