' Call proxy: reads a progress bar's Maximum.
Namespace Global.Singletons
    Public NotInheritable Class Marker089
        Public Shared Function Invoke(bar As Object) As Integer
            Return bar.Maximum
        End Function
        Public Shared Function GetMaximum(bar As Object) As Integer
            Return bar.Maximum
        End Function
    End Class
End Namespace
