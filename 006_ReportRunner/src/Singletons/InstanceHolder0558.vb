' Call proxy: reads a file dialog's FileName.
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder0558
        Public Shared Function Invoke(dialog As FileDialog) As String
            Return dialog.FileName
        End Function
        Public Shared Function GetFileName(dialog As FileDialog) As String
            Return dialog.FileName
        End Function
    End Class
End Namespace
