' Call proxy: forwards to the batch window's status label, frmMAINBatch.lblBarStatus.
Namespace Global.Singletons
    Public NotInheritable Class SingletonHolder00413
        Public Shared Function GetControl(form As Global.Report_Runner.frmMAINBatch) As DevComponents.DotNetBar.LabelItem
            Return form.lblBarStatus
        End Function
        Public Shared Function GetStatusLabel(form As Global.Report_Runner.frmMAINBatch) As DevComponents.DotNetBar.LabelItem
            Return form.lblBarStatus
        End Function
    End Class
End Namespace
