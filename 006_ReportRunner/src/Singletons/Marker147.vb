' Call proxy: sets a dialog's Title.
Namespace Global.Singletons
    Public NotInheritable Class Marker147
        Public Shared Sub Invoke(dialog As FileDialog, value As String)
            dialog.Title = value
        End Sub
        Public Shared Sub SetTitle(dialog As FileDialog, value As String)
            dialog.Title = value
        End Sub
    End Class
End Namespace
