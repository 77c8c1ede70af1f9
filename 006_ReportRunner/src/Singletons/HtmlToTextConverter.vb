' Call proxy: turns the HTML body of a mail into its text (tags dropped, line breaks kept, entities decoded).
Namespace Global.Singletons
    Public NotInheritable Class HtmlToTextConverter
        Public Shared Function Convert(owner As Object, html As String) As String
            Dim text As String = System.Text.RegularExpressions.Regex.Replace(html, "<(br|/p|/div|/tr)[^>]*>", vbCrLf, System.Text.RegularExpressions.RegexOptions.IgnoreCase)
            text = System.Text.RegularExpressions.Regex.Replace(text, "<[^>]*>", "")
            Return System.Net.WebUtility.HtmlDecode(text)
        End Function
    End Class
End Namespace
