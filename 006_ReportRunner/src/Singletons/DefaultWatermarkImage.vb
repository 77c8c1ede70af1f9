' Call proxy: the default watermark image (none).
Namespace Global.Singletons
    Friend NotInheritable Class DefaultWatermarkImage
        Public Shared Function DefaultImage() As Image
            Return Nothing
        End Function
    End Class
End Namespace
