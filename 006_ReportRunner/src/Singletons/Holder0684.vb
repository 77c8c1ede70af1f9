' Call proxy: puts the find-in-batches window back in its starting state (frmAnalyzeFindReplace.jnReset_frmAnalyzeFindReplace).
Namespace Global.Singletons
    Public NotInheritable Class Holder0684
        Public Shared Sub Execute(form As Global.Report_Runner.frmAnalyzeFindReplace, bClearSearchReplace As Boolean)
            form.jnReset_frmAnalyzeFindReplace(bClearSearchReplace)
        End Sub
    End Class
End Namespace
