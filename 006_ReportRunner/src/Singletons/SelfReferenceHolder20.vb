' Call proxy: the viewer window's progress bar, hidden when the start-up is done.
Namespace Global.Singletons
    Friend NotInheritable Class SelfReferenceHolder20
        Public Shared Function GetControl(form As Global.Report_Runner.frmMAINViewer) As DevComponents.DotNetBar.Controls.ProgressBarX
            Return form.ProgressBarViewer
        End Function
    End Class
End Namespace
