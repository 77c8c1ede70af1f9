' Call proxy: forwards to a checked list's CheckedItems.
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder1367
        Public Shared Function GetCollection(list As CheckedListBox) As IList
            Return list.CheckedItems
        End Function
        Public Shared Function GetItemCollection(list As CheckedListBox) As IList
            Return list.CheckedItems
        End Function
    End Class
End Namespace
