' Call proxy: a new list view item of the given column texts.
Namespace Global.Singletons
    Public NotInheritable Class Holder0454
        Public Shared Function Execute(texts As String()) As System.Windows.Forms.ListViewItem
            Return New System.Windows.Forms.ListViewItem(texts)
        End Function
    End Class
End Namespace
