' Call proxy: the find-in-batches window's search-in-mail-footer choice (RadioButtonMailFooter).
Namespace Global.Singletons
    Public NotInheritable Class Holder1093
        Public Shared Function Run(form As Global.Report_Runner.frmAnalyzeFindReplace) As System.Windows.Forms.RadioButton
            Return form.RadioButtonMailFooter
        End Function
    End Class
End Namespace
