' Call proxy: the batch's footer image (beside the batch), Nothing when there is none.
Namespace Global.Singletons
    Friend NotInheritable Class PoplarSlot
        Public Shared Function LoadImage() As Image
            Return Global.Report_Runner.frmMAINBatch.jnLoadBatchImage(1)
        End Function
    End Class
End Namespace
