' Call proxy: reads a control's Text.
Namespace Global.Singletons
    Public NotInheritable Class SelfHolder0502
        Public Shared Function CountItems(control As Object) As String
            Return control.Text
        End Function
    End Class
End Namespace
