' Call proxy: forwards to the Documentor window's list refresh, frmMAINDocumentor.ButtonItemRefresh_Click.
Namespace Global.Singletons
    Public NotInheritable Class DocumentorListRefresher
        Public Shared Sub LoadGrid(form As Global.Report_Runner.frmMAINDocumentor)
            form.ButtonItemRefresh_Click(form, EventArgs.Empty)
        End Sub
    End Class
End Namespace
