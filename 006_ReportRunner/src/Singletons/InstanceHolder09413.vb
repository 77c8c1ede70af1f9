' Call proxy: forwards to the viewer window's status label, frmMAINViewer.lblBarStatus.
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder09413
        Public Shared Function GetControl(form As Global.Report_Runner.frmMAINViewer) As DevComponents.DotNetBar.LabelItem
            Return form.lblBarStatus
        End Function
        Public Shared Function GetValue(form As Global.Report_Runner.frmMAINViewer) As DevComponents.DotNetBar.LabelItem
            Return form.lblBarStatus
        End Function
    End Class
End Namespace
