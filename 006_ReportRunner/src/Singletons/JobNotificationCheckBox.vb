' Call proxy: the job window's the notification check box (CheckBoxNotification).
Namespace Global.Singletons
    Friend NotInheritable Class JobNotificationCheckBox
        Public Shared Function GetControl(form As Global.Report_Runner.frmJob) As Control
            Return form.CheckBoxNotification
        End Function
    End Class
End Namespace
