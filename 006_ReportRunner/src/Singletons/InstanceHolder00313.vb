' Call proxy: the job window's notification check box (CheckBoxNotification).
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder00313
        Public Shared Function Invoke(form As Global.Report_Runner.frmJob) As DevComponents.DotNetBar.Controls.CheckBoxX
            Return form.CheckBoxNotification
        End Function
    End Class
End Namespace
