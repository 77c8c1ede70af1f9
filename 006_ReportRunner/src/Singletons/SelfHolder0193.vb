' Call proxy: forwards to the Visual Basic string comparison (Operators.CompareString), as the = and <> of strings.
Namespace Global.Singletons
    Public NotInheritable Class SelfHolder0193
        Public Shared Function Compare(left As String, right As String, textCompare As Boolean) As Integer
            Return Microsoft.VisualBasic.CompilerServices.Operators.CompareString(left, right, textCompare)
        End Function
    End Class
End Namespace
