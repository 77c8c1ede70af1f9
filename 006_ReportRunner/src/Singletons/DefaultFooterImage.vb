' Call proxy: the default footer image (none).
Namespace Global.Singletons
    Friend NotInheritable Class DefaultFooterImage
        Public Shared Function DefaultImage() As Image
            Return Nothing
        End Function
    End Class
End Namespace
