' Call proxy: forwards to the Documentor window's progress bar, frmMAINDocumentor.jnProgressBarX1.
Namespace Global.Singletons
    Public NotInheritable Class Moor
        Public Shared Function GetValue(form As Global.Report_Runner.frmMAINDocumentor) As ProgressBar
            Return form.jnProgressBarX1
        End Function
    End Class
End Namespace
