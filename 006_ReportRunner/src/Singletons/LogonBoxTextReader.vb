' Call proxy: reads a control's Text.
Namespace Global.Singletons
    Public NotInheritable Class LogonBoxTextReader
        Public Shared Function GetText(control As Object) As String
            Return control.Text
        End Function
    End Class
End Namespace
