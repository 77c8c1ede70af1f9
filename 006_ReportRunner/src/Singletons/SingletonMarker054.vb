' Call proxy: reads a control's Text.
Namespace Global.Singletons
    Public NotInheritable Class SingletonMarker054
        Public Shared Function GetText(control As Object) As String
            Return control.Text
        End Function
        Public Shared Function Apply(control As Object) As String
            Return control.Text
        End Function
        Public Shared Function GetValue(control As Object) As String
            Return control.Text
        End Function
    End Class
End Namespace
