' Call proxy: reads a control's Text.
Namespace Global.Singletons
    Public NotInheritable Class SelfHolder068
        Public Shared Function GetSettings(control As Object) As String
            Return control.Text
        End Function
    End Class
End Namespace
