' Call proxy: sets a file dialog's DefaultExt.
Namespace Global.Singletons
    Friend NotInheritable Class SingletonHolder0124
        Public Shared Sub Invoke(dialog As FileDialog, extension As String)
            dialog.DefaultExt = extension
        End Sub
    End Class
End Namespace
