' Call proxy: reads a row of a data view (view(index)).
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder0102
        Public Shared Function GetRow(view As DataView, index As Integer) As DataRowView
            Return view(index)
        End Function
        Public Shared Function GetItem(view As DataView, index As Integer) As DataRowView
            Return view(index)
        End Function
    End Class
End Namespace
