' Call proxy: the job window's the save dialog (SaveFileDialog1).
Namespace Global.Singletons
    Friend NotInheritable Class StaticHolder0692
        Public Shared Function GetFileDialog(form As Global.Report_Runner.frmJob) As SaveFileDialog
            Return form.SaveFileDialog1
        End Function
    End Class
End Namespace
