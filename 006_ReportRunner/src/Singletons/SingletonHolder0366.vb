' Call proxy: forwards to DataView.ToTable.
Namespace Global.Singletons
    Friend NotInheritable Class SingletonHolder0366
        Public Shared Function ToTable(view As DataView) As DataTable
            Return view.ToTable()
        End Function
    End Class
End Namespace
