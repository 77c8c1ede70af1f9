' Call proxy: the find-in-batches window's search-all-files choice (RadioButtonALL).
Namespace Global.Singletons
    Public NotInheritable Class SingletonHolder12114
        Public Shared Function Run(form As Global.Report_Runner.frmAnalyzeFindReplace) As System.Windows.Forms.RadioButton
            Return form.RadioButtonALL
        End Function
    End Class
End Namespace
