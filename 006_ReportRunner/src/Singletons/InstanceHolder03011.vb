' Call proxy: the Documentor window's status label, frmMAINDocumentor.lblBarStatus.
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder03011
        Public Shared Function GetControl(form As Global.Report_Runner.frmMAINDocumentor) As DevComponents.DotNetBar.LabelItem
            Return form.lblBarStatus
        End Function
    End Class
End Namespace
