' Call proxy: the image of the status bar while a job runs (a blank image).
Namespace Global.Singletons
    Friend NotInheritable Class RunningStatusImage
        Public Shared Function GetImage() As Image
            Return Nothing
        End Function
    End Class
End Namespace
