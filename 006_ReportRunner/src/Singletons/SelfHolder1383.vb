' Call proxy: forwards to New DataView(table).
Namespace Global.Singletons
    Friend NotInheritable Class SelfHolder1383
        Public Shared Function CreateView(table As DataTable) As DataView
            Return New DataView(table)
        End Function
        Public Shared Function NewDataView(table As DataTable) As DataView
            Return New DataView(table)
        End Function
    End Class
End Namespace
