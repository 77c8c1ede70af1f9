' Call proxy: the text editor's syntax scheme picker (its SelectedIndex is the syntax slider's position).
Namespace Global.Singletons
    Friend NotInheritable Class Sentinel147
        Public Shared Function GetControl(form As Global.Report_Runner.frmTextEditor) As Object
            Return form.SyntaxSchemePicker
        End Function
    End Class
End Namespace
