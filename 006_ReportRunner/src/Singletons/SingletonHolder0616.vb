' Call proxy: reads a file dialog's InitialDirectory.
Namespace Global.Singletons
    Public NotInheritable Class SingletonHolder0616
        Public Shared Function Invoke(dialog As FileDialog) As String
            Return dialog.InitialDirectory
        End Function
        Public Shared Function GetInitialDirectory(dialog As FileDialog) As String
            Return dialog.InitialDirectory
        End Function
    End Class
End Namespace
