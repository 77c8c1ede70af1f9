' Call proxy: forwards to DataView.Sort.
Namespace Global.Singletons
    Friend NotInheritable Class BrushFactory
        Public Shared Sub SetSort(view As DataView, sort As String)
            view.Sort = sort
        End Sub
    End Class
End Namespace
