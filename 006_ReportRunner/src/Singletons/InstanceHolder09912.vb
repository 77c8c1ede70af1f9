' Call proxy: the find-in-batches window's replacement box (TextBoxReplace).
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder09912
        Public Shared Function Run(form As Global.Report_Runner.frmAnalyzeFindReplace) As DevComponents.DotNetBar.Controls.TextBoxX
            Return form.TextBoxReplace
        End Function
    End Class
End Namespace
