' Call proxy: the image of a kind of news line. Which picture each kind had can't be told (the kinds are hidden
' texts), so every kind shows the program's newsletter image (My.Resources.type_newsletter).
Namespace Global.Singletons
    Friend NotInheritable Class BatchErrorStatusImage
        Public Shared Function GetValue() As System.Drawing.Image
            Return Global.Report_Runner.My.Resources.Resources.type_newsletter
        End Function
        Public Shared Function GetImage() As System.Drawing.Image
            Return GetValue()
        End Function
    End Class
End Namespace
