' Call proxy: the text editor's text box (frmTextEditor.TextBoxFileContents).
Namespace Global.Singletons
    Friend NotInheritable Class SingletonHolder11212
        Public Shared Function GetControl(form As Global.Report_Runner.frmTextEditor) As RichTextBox
            Return form.TextBoxFileContents
        End Function
        Public Shared Function GetEditor(form As Global.Report_Runner.frmTextEditor) As RichTextBox
            Return form.TextBoxFileContents
        End Function
        Public Shared Function ToText(form As Global.Report_Runner.frmTextEditor) As RichTextBox
            Return form.TextBoxFileContents
        End Function
    End Class
End Namespace
