' Call proxy: creates a new DataTable.
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder09311
        Public Shared Function Create() As DataTable
            Return New DataTable()
        End Function
        Public Shared Function Invoke() As DataTable
            Return New DataTable()
        End Function
        Public Shared Function NewDataTable() As DataTable
            Return New DataTable()
        End Function
    End Class
End Namespace
