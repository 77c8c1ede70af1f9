' Call proxy: gives the empty colour (Color.Empty).
Namespace Global.Singletons
    Public NotInheritable Class DefaultHolder014
        Public Shared Function GetValue() As Color
            Return Color.Empty
        End Function
        Public Shared Function Execute() As Color
            Return Color.Empty
        End Function
    End Class
End Namespace
