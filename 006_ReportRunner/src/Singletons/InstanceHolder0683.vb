' Call proxy: the items of a list view.
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder0683
        Public Shared Function Run(list As System.Windows.Forms.ListView) As System.Windows.Forms.ListView.ListViewItemCollection
            Return list.Items
        End Function
    End Class
End Namespace
