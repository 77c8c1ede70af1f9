' Call proxy: the job window's file dialog (SaveFileDialog1, whose overwrite prompt the browse code sets).
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder11520
        Public Shared Function Invoke(form As Global.Report_Runner.frmJob) As SaveFileDialog
            Return form.SaveFileDialog1
        End Function
    End Class
End Namespace
