' Call proxy: sets a file dialog's InitialDirectory.
Namespace Global.Singletons
    Public NotInheritable Class SingletonHolder13813
        Public Shared Sub Invoke(dialog As Object, value As String)
            dialog.InitialDirectory = value
        End Sub
        Public Shared Sub SetInitialDirectory(dialog As Object, value As String)
            dialog.InitialDirectory = value
        End Sub
        Public Shared Sub SetValue(dialog As Object, value As String)
            dialog.InitialDirectory = value
        End Sub
    End Class
End Namespace
