' Call proxy: forwards to DataView.RowFilter.
Namespace Global.Singletons
    Friend NotInheritable Class SingletonMarker110
        Public Shared Sub SetRowFilter(view As DataView, filter As String)
            view.RowFilter = filter
        End Sub
    End Class
End Namespace
