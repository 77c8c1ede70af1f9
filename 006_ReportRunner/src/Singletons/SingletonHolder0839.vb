' Call proxy: sets a picture's Image.
Namespace Global.Singletons
    Friend NotInheritable Class SingletonHolder0839
        Public Shared Sub SetImage(picture As Object, image As Image)
            picture.Image = image
        End Sub
    End Class
End Namespace
