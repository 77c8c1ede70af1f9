' Call proxy: the default header image (none).
Namespace Global.Singletons
    Friend NotInheritable Class DefaultHeaderImage
        Public Shared Function DefaultImage() As Image
            Return Nothing
        End Function
    End Class
End Namespace
