' Call proxy: the Batch window's Add Job button.
Namespace Global.Singletons
    Friend NotInheritable Class BatchContextProvider
        Public Shared Function GetContext(form As Global.Report_Runner.frmMAINBatch) As DevComponents.DotNetBar.ButtonItem
            Return form.ButtonItemAddJob
        End Function
    End Class
End Namespace
