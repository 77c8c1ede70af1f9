' Call proxy: the encoding batch files are written in (Encoding.Default, as the batch editor saves them).
Namespace Global.Singletons
    Friend NotInheritable Class FileService
        Public Shared Function GetEncoding() As System.Text.Encoding
            Return System.Text.Encoding.Default
        End Function
    End Class
End Namespace
