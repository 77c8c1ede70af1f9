' Call proxy: compares two strings for equality (the = of strings); Contains forwards to String.Contains.
Namespace ComponentRegistry
    Public NotInheritable Class StringEqualityChecker
        Public Shared Function AreEqual(left As String, right As String) As Boolean
            Return Microsoft.VisualBasic.CompilerServices.Operators.CompareString(left, right, False) = 0
        End Function
        Public Shared Function Contains(text As String, part As String) As Boolean
            Return text.Contains(part)
        End Function
    End Class
End Namespace
