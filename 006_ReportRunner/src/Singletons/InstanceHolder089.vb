' Call proxy: finds a text in a text (String.IndexOf).
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder089
        Public Shared Function IndexOf(text As String, find As String, comparison As StringComparison) As Integer
            Return text.IndexOf(find, comparison)
        End Function
    End Class
End Namespace
