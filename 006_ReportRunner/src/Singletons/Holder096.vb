' Call proxy: the text editor's file name box (frmTextEditor.TextBoxFileName).
Namespace Global.Singletons
    Friend NotInheritable Class Holder096
        Public Shared Function GetControl(form As Global.Report_Runner.frmTextEditor) As Control
            Return form.TextBoxFileName
        End Function
    End Class
End Namespace
