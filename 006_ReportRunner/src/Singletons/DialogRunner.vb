' Call proxy: forwards to CommonDialog.ShowDialog.
Namespace Global.Singletons
    Public NotInheritable Class DialogRunner
        Public Shared Function Invoke(dialog As CommonDialog) As DialogResult
            Return dialog.ShowDialog()
        End Function
        Public Shared Function Run(dialog As CommonDialog) As DialogResult
            Return dialog.ShowDialog()
        End Function
        Public Shared Function ShowDialog(dialog As CommonDialog) As DialogResult
            Return dialog.ShowDialog()
        End Function
    End Class
End Namespace
