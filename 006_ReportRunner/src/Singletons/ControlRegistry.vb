' Call proxy: the text editor's file dialog (frmTextEditor.OpenFileDialog1).
Namespace Global.Singletons
    Friend NotInheritable Class ControlRegistry
        Public Shared Function GetControl(form As Global.Report_Runner.frmTextEditor) As Object
            Return form.OpenFileDialog1
        End Function
    End Class
End Namespace
