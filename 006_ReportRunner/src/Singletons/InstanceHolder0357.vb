' Call proxy: the job window's keep-saved-data check box (CheckBoxKeepSavedData).
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder0357
        Public Shared Function Invoke(form As Global.Report_Runner.frmJob) As DevComponents.DotNetBar.Controls.CheckBoxX
            Return form.CheckBoxKeepSavedData
        End Function
    End Class
End Namespace
