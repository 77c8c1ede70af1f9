' Call proxy: part of a text from a position (Strings.Mid); a position before the first character reads from the first.
Namespace Global.Singletons
    Friend NotInheritable Class SentinelHolder134
        Public Shared Function Extract(value As String, start As Integer, length As Integer) As String
            Return Strings.Mid(value, Math.Max(1, start), Math.Max(0, length))
        End Function
    End Class
End Namespace
