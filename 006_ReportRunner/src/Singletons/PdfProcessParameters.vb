' Call proxy: the batch setting PDFCallExternalProcessParameters (jnINICheckForPDFCallExternalProcessParameters).
Namespace Global.Singletons
    Friend NotInheritable Class PdfProcessParameters
        Public Shared Function GetValue() As String
            Return Global.Report_Runner.jnINICheckForPDFCallExternalProcessParameters()
        End Function
    End Class
End Namespace
