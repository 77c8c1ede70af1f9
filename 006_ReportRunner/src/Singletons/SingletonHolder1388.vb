' Call proxy: reads an item of a list (list(index)).
Namespace Global.Singletons
    Public NotInheritable Class SingletonHolder1388
        Public Shared Function GetItem(list As IList, index As Integer) As Object
            Return list(index)
        End Function
    End Class
End Namespace
