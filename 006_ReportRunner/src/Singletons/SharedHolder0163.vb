' Call proxy: the job window's output format list (ComboBoxOutputFormat).
Namespace Global.Singletons
    Friend NotInheritable Class SharedHolder0163
        Public Shared Function GetControl(form As Global.Report_Runner.frmJob) As DevComponents.DotNetBar.Controls.ComboBoxEx
            Return form.ComboBoxOutputFormat
        End Function
        Public Shared Function Invoke(form As Global.Report_Runner.frmJob) As DevComponents.DotNetBar.Controls.ComboBoxEx
            Return form.ComboBoxOutputFormat
        End Function
        Public Shared Function GetFormatList(form As Global.Report_Runner.frmJob) As DevComponents.DotNetBar.Controls.ComboBoxEx
            Return form.ComboBoxOutputFormat
        End Function
    End Class
End Namespace
