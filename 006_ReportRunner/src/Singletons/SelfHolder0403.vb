' Call proxy: forwards to the Count of a collection.
Namespace Global.Singletons
    Friend NotInheritable Class SelfHolder0403
        Public Shared Function GetCount(items As ICollection) As Integer
            Return items.Count
        End Function
    End Class
End Namespace
