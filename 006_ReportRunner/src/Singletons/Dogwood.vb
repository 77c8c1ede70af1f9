' Call proxy: forwards to Color.FromArgb(alpha, red, green, blue).
Namespace Global.Singletons
    Public NotInheritable Class Dogwood
        Public Shared Function Create(alpha As Integer, red As Integer, green As Integer, blue As Integer) As Color
            Return Color.FromArgb(alpha, red, green, blue)
        End Function
        Public Shared Function Execute(alpha As Integer, red As Integer, green As Integer, blue As Integer) As Color
            Return Color.FromArgb(alpha, red, green, blue)
        End Function
    End Class
End Namespace
