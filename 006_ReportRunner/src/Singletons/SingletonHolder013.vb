' Call proxy: adds an item to a list view's items.
Namespace Global.Singletons
    Public NotInheritable Class SingletonHolder013
        Public Shared Sub Run(items As System.Windows.Forms.ListView.ListViewItemCollection, item As System.Windows.Forms.ListViewItem)
            items.Add(item)
        End Sub
    End Class
End Namespace
