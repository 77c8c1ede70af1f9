' Call proxy: keeps a value with a list view item (its Tag).
Namespace Global.Singletons
    Public NotInheritable Class Saffron
        Public Shared Sub Run(item As System.Windows.Forms.ListViewItem, value As Object)
            item.Tag = value
        End Sub
    End Class
End Namespace
