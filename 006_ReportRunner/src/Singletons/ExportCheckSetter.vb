' Call proxy: sets a file dialog's CheckPathExists.
Namespace Global.Singletons
    Public NotInheritable Class ExportCheckSetter
        Public Shared Sub Invoke(dialog As FileDialog, value As Boolean)
            dialog.CheckPathExists = value
        End Sub
        Public Shared Sub SetCheckPathExists(dialog As FileDialog, value As Boolean)
            dialog.CheckPathExists = value
        End Sub
    End Class
End Namespace
