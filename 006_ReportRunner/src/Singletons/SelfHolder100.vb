' Call proxy: empties a list view's items.
Namespace Global.Singletons
    Public NotInheritable Class SelfHolder100
        Public Shared Sub Run(items As System.Windows.Forms.ListView.ListViewItemCollection)
            items.Clear()
        End Sub
    End Class
End Namespace
