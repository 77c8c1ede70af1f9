' Call proxy: sets an item's Tooltip.
Namespace Global.Singletons
    Public NotInheritable Class SingletonHolder0027
        Public Shared Sub Apply(item As Object, value As String)
            item.Tooltip = value
        End Sub
        Public Shared Sub SetTooltip(item As Object, value As String)
            item.Tooltip = value
        End Sub
        Public Shared Sub Invoke(item As Object, value As String)
            item.Tooltip = value
        End Sub
    End Class
End Namespace
