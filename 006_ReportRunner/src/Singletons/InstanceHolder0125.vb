' Call proxy: the text editor's Delete button (frmTextEditor.JnButtonDeleteIt).
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder0125
        Public Shared Function GetControl(form As Global.Report_Runner.frmTextEditor) As Control
            Return form.JnButtonDeleteIt
        End Function
    End Class
End Namespace
