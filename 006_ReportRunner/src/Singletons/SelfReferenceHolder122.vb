' Call proxy: the number of a list view's items.
Namespace Global.Singletons
    Public NotInheritable Class SelfReferenceHolder122
        Public Shared Function Run(items As System.Windows.Forms.ListView.ListViewItemCollection) As Integer
            Return items.Count
        End Function
    End Class
End Namespace
