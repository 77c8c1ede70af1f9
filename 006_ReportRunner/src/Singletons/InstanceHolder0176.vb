' Call proxy: the find-in-batches window's search-in-mail-header choice (RadioButtonMailHeader).
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder0176
        Public Shared Function Run(form As Global.Report_Runner.frmAnalyzeFindReplace) As System.Windows.Forms.RadioButton
            Return form.RadioButtonMailHeader
        End Function
    End Class
End Namespace
