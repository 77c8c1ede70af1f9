' Call proxy: the job window's the copies box (TextBoxCopies).
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder0829
        Public Shared Function GetControl(form As Global.Report_Runner.frmJob) As Control
            Return form.TextBoxCopies
        End Function
    End Class
End Namespace
