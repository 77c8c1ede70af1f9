' Call proxy: forwards to DataTable.Clear.
Namespace Global.Singletons
    Friend NotInheritable Class DataTableClearer
        Public Shared Sub Clear(table As DataTable)
            If table IsNot Nothing Then table.Clear()
        End Sub
    End Class
End Namespace
