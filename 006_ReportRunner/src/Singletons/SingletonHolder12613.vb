' Call proxy: the burst window's grid.
Namespace Global.Singletons
    Friend NotInheritable Class SingletonHolder12613
        Public Shared Function GetGrid(form As Global.Report_Runner.frmBurst) As DataGridView
            Return form.DataGridViewBurst
        End Function
    End Class
End Namespace
