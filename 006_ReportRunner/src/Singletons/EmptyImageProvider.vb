' Call proxy: no image (the news line of no known kind).
Namespace Global.Singletons
    Public NotInheritable Class EmptyImageProvider
        Public Shared Function GetValue() As System.Drawing.Image
            Return Nothing
        End Function
        Public Shared Function GetImage() As System.Drawing.Image
            Return GetValue()
        End Function
    End Class
End Namespace
