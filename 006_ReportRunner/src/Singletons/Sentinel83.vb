' Call proxy: the Batch window's footer picture (privoviaLogoImage).
Namespace Global.Singletons
    Friend NotInheritable Class Sentinel83
        Public Shared Function GetControl(form As Global.Report_Runner.frmMAINBatch) As Object
            Return form.privoviaLogoImage
        End Function
    End Class
End Namespace
