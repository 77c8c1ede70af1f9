' Call proxy: the default header image (none).
Namespace Global.Singletons
    Friend NotInheritable Class SingletonHolder06410
        Public Shared Function DefaultImage() As Image
            Return Nothing
        End Function
    End Class
End Namespace
