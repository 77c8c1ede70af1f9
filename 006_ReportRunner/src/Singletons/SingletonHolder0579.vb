' Call proxy: the find-in-batches window's search-in-batches choice (RadioButtonBatches).
Namespace Global.Singletons
    Public NotInheritable Class SingletonHolder0579
        Public Shared Function Run(form As Global.Report_Runner.frmAnalyzeFindReplace) As System.Windows.Forms.RadioButton
            Return form.RadioButtonBatches
        End Function
    End Class
End Namespace
