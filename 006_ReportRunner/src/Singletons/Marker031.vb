' Call proxy: gives the path of the running program (Application.ExecutablePath).
Namespace Global.Singletons
    Public NotInheritable Class Marker031
        Public Shared Function GetValue() As String
            Return Application.ExecutablePath
        End Function
        Public Shared Function Invoke() As String
            Return Application.ExecutablePath
        End Function
        Public Shared Function GetTarget() As String
            Return Application.ExecutablePath
        End Function
        Public Shared Function GetCurrent() As String
            Return Application.ExecutablePath
        End Function
    End Class
End Namespace
