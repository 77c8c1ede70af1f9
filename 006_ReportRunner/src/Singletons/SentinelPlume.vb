' Call proxy: the job window's the help link label (LabelXHelpURL).
Namespace Global.Singletons
    Friend NotInheritable Class SentinelPlume
        Public Shared Function GetControl(form As Global.Report_Runner.frmJob) As Control
            Return form.LabelXHelpURL
        End Function
    End Class
End Namespace
