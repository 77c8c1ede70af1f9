' Call proxy: the batch's watermark image (beside the batch), Nothing when there is none.
Namespace Global.Singletons
    Friend NotInheritable Class HoverMarker
        Public Shared Function LoadImage() As Image
            Return Global.Report_Runner.frmMAINBatch.jnLoadBatchImage(2)
        End Function
    End Class
End Namespace
