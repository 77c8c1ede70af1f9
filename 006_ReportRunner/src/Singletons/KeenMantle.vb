' Call proxy: sets a save dialog's OverwritePrompt.
Namespace Global.Singletons
    Public NotInheritable Class KeenMantle
        Public Shared Sub Invoke(dialog As SaveFileDialog, value As Boolean)
            dialog.OverwritePrompt = value
        End Sub
        Public Shared Sub SetOverwritePrompt(dialog As SaveFileDialog, value As Boolean)
            dialog.OverwritePrompt = value
        End Sub
    End Class
End Namespace
