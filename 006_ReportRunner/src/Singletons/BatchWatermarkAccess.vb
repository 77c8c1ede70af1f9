' Call proxy: the Batch window's watermark picture (the grid's background, PanelBackground).
Namespace Global.Singletons
    Friend NotInheritable Class BatchWatermarkAccess
        Public Shared Function GetControl(form As Global.Report_Runner.frmMAINBatch) As Object
            Return form.PanelBackground
        End Function
    End Class
End Namespace
