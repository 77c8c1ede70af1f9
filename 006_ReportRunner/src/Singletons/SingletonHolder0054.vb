' Call proxy: the batch's header image (<batch>_HEADER image file beside the batch), Nothing when there is none.
Namespace Global.Singletons
    Friend NotInheritable Class SingletonHolder0054
        Public Shared Function LoadImage() As Image
            Return Global.Report_Runner.frmMAINBatch.jnLoadBatchImage(0)
        End Function
    End Class
End Namespace
