' Call proxy: reads an item of a collection (items(index)).
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder114
        Public Shared Function GetItem(items As Object, index As Integer) As Object
            Return items(index)
        End Function
        Public Shared Function GetValue(items As Object, index As Integer) As Object
            Return items(index)
        End Function
    End Class
End Namespace
