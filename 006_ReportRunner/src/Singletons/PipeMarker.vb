' Call proxy: reads a form's Text (its caption).
Namespace Global.Singletons
    Public NotInheritable Class PipeMarker
        Public Shared Function Execute(form As Object) As String
            Return form.Text
        End Function
        Public Shared Function GetText(form As Object) As String
            Return form.Text
        End Function
    End Class
End Namespace
