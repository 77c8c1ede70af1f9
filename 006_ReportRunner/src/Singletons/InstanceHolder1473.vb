' Call proxy: sets a list's SelectionMode.
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder1473
        Public Shared Sub SetSelectionMode(items As Object, value As SelectionMode)
            items.SelectionMode = value
        End Sub
    End Class
End Namespace
