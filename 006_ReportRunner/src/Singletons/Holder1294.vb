' Call proxy: forwards to a picture's Image.
Namespace Global.Singletons
    Friend NotInheritable Class Holder1294
        Public Shared Sub Invoke(picture As Object, image As Image)
            picture.Image = image
        End Sub
        Public Shared Sub Run(picture As Object, image As Image)
            picture.Image = image
        End Sub
    End Class
End Namespace
