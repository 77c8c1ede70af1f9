' Call proxy: sets a file dialog's FileName.
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder01010
        Public Shared Sub Invoke(dialog As FileDialog, value As String)
            dialog.FileName = value
        End Sub
        Public Shared Sub SetFileName(dialog As FileDialog, value As String)
            dialog.FileName = value
        End Sub
    End Class
End Namespace
