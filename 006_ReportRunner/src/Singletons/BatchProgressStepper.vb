' Call proxy: moves the Batch window's progress bar one step.
Namespace Global.Singletons
    Friend NotInheritable Class BatchProgressStepper
        Public Shared Sub Advance(form As Global.Report_Runner.frmMAINBatch)
            If form.jnProgressBarX1.Value < form.jnProgressBarX1.Maximum Then form.jnProgressBarX1.Value += 1
            Application.DoEvents()
        End Sub
    End Class
End Namespace
