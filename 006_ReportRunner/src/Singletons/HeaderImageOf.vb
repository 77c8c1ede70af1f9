' Call proxy: the Batch window's header picture (jnrrLogoImage).
Namespace Global.Singletons
    Friend NotInheritable Class HeaderImageOf
        Public Shared Function GetControl(form As Global.Report_Runner.frmMAINBatch) As Object
            Return form.jnrrLogoImage
        End Function
    End Class
End Namespace
