' Call proxy: the title of an HTML export (the batch setting jnINICheckForHTMLExportSetTitle).
Namespace Global.Singletons
    Friend NotInheritable Class SelfHolder1123
        Public Shared Function GetValue() As String
            Return Global.Report_Runner.jnINICheckForHTMLExportSetTitle()
        End Function
    End Class
End Namespace
