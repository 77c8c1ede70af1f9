' Call proxy: compares two strings for equality (the = of strings).
Namespace ComponentRegistry
    Public NotInheritable Class StringEqualityChecker
        Public Shared Function AreEqual(left As String, right As String) As Boolean
            Return Microsoft.VisualBasic.CompilerServices.Operators.CompareString(left, right, False) = 0
        End Function
    End Class
End Namespace
