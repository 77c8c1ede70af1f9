' Call proxy: the Batch window's progress bar (jnProgressBarX1).
Namespace Global.Singletons
    Friend NotInheritable Class Holder1242
        Public Shared Function GetProgressBar(form As Global.Report_Runner.frmMAINBatch) As DevComponents.DotNetBar.Controls.ProgressBarX
            Return form.jnProgressBarX1
        End Function
    End Class
End Namespace
