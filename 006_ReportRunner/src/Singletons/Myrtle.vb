' Call proxy: reads a list's Count.
Namespace Global.Singletons
    Friend NotInheritable Class Myrtle
        Public Shared Function GetValue(items As Object) As Integer
            Return items.Count
        End Function
        Public Shared Function Invoke(items As Object) As Integer
            Return items.Count
        End Function
    End Class
End Namespace
