' Call proxy: sets a file dialog's Filter.
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder782
        Public Shared Sub Invoke(dialog As FileDialog, value As String)
            dialog.Filter = value
        End Sub
        Public Shared Sub SetFilter(dialog As FileDialog, value As String)
            dialog.Filter = value
        End Sub
    End Class
End Namespace
