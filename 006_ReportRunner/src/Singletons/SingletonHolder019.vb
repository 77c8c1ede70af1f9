' Call proxy: the text editor's script button (frmTextEditor.JnButtonHTMLPreviewOrEditFormScript).
Namespace Global.Singletons
    Friend NotInheritable Class SingletonHolder019
        Public Shared Function GetControl(form As Global.Report_Runner.frmTextEditor) As Control
            Return form.JnButtonHTMLPreviewOrEditFormScript
        End Function
        Public Shared Function GetEditButton(form As Global.Report_Runner.frmTextEditor) As Control
            Return form.JnButtonHTMLPreviewOrEditFormScript
        End Function
    End Class
End Namespace
