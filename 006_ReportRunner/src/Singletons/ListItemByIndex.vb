' Call proxy: an item of a list by its index; Nothing past its end.
Namespace Global.Singletons
    Friend NotInheritable Class ListItemByIndex
        Public Shared Function GetItem(items As IList, index As Integer) As Object
            If index < 0 OrElse index >= items.Count Then Return Nothing
            Return items(index)
        End Function
    End Class
End Namespace
