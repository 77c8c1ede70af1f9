' Call proxy: puts a text on the clipboard.
Namespace Global.Singletons
    Public NotInheritable Class ClipboardTextWriter
        Public Shared Sub CopyToClipboard(form As Form, text As String)
            If Not String.IsNullOrEmpty(text) Then Clipboard.SetText(text)
        End Sub
    End Class
End Namespace
