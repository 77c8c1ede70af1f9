' Call proxy: sets a file dialog's CheckFileExists.
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder11610
        Public Shared Sub Invoke(dialog As FileDialog, value As Boolean)
            dialog.CheckFileExists = value
        End Sub
        Public Shared Sub SetCheckFileExists(dialog As FileDialog, value As Boolean)
            dialog.CheckFileExists = value
        End Sub
    End Class
End Namespace
