' Call proxy: the job window's the archive-output check box (CheckBoxArchiveOutput).
Namespace Global.Singletons
    Friend NotInheritable Class ArchiveOutputCheckAccess
        Public Shared Function GetControl(form As Global.Report_Runner.frmJob) As Control
            Return form.CheckBoxArchiveOutput
        End Function
    End Class
End Namespace
