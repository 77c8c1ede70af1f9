' Call proxy: forwards to the Documentor window's grid, frmMAINDocumentor.jnDataGridView.
Namespace Global.Singletons
    Public NotInheritable Class StaticHolder1222
        Public Shared Function GetGrid(form As Global.Report_Runner.frmMAINDocumentor) As DataGridView
            Return form.jnDataGridView
        End Function
        Public Shared Function GetValue(form As Global.Report_Runner.frmMAINDocumentor) As DataGridView
            Return form.jnDataGridView
        End Function
    End Class
End Namespace
