' Call proxy: forwards to Count.
Namespace Global.Singletons
    Public NotInheritable Class RowCounter
        Public Shared Function GetCount(items As ICollection) As Integer
            Return items.Count
        End Function
    End Class
End Namespace
