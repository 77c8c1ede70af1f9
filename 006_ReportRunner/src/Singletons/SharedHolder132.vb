' Call proxy: the Batch window's pictures (the header picture).
Namespace Global.Singletons
    Friend NotInheritable Class SharedHolder132
        Public Shared Function GetControl(form As Global.Report_Runner.frmMAINBatch) As Control
            Return form.jnrrLogoImage
        End Function
    End Class
End Namespace
