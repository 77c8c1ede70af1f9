' Call proxy: reads a control's Text.
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder06319
        Public Shared Function GetText(control As Object) As String
            Return control.Text
        End Function
        Public Shared Function GetContent(control As Object) As String
            Return control.Text
        End Function
    End Class
End Namespace
