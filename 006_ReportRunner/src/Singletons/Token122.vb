' Call proxy: creates a StringBuilder.
Namespace Global.Singletons
    Public NotInheritable Class Token122
        Public Shared Function Create() As System.Text.StringBuilder
            Return New System.Text.StringBuilder()
        End Function
    End Class
End Namespace
