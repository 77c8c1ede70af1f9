' Call proxy: forwards to a checked list's CheckedItems.
Namespace Global.Singletons
    Public NotInheritable Class CheckedItemsReader
        Public Shared Function GetCollection(list As CheckedListBox) As IList
            Return list.CheckedItems
        End Function
        Public Shared Function GetItemCollection(list As CheckedListBox) As IList
            Return list.CheckedItems
        End Function
    End Class
End Namespace
