' Call proxy: gives the number of items of a list.
Namespace Global.Singletons
    Public NotInheritable Class Holder0413
        Public Shared Function Count(items As ICollection) As Integer
            Return items.Count
        End Function
    End Class
End Namespace
