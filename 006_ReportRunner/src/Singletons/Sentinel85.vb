' Call proxy: compares two strings for equality (the = of strings).
Namespace Global.Singletons
    Public NotInheritable Class Sentinel85
        Public Shared Function AreEqual(left As String, right As String) As Boolean
            Return Microsoft.VisualBasic.CompilerServices.Operators.CompareString(left, right, False) = 0
        End Function
    End Class
End Namespace
