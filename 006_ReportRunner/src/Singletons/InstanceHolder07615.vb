' Call proxy: forwards to DataRow.Delete.
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder07615
        Public Shared Sub Delete(row As DataRow)
            row.Delete()
        End Sub
    End Class
End Namespace
