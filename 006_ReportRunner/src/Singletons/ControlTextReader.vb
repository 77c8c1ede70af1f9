' Call proxy: reads a control's or bar item's Text.
Namespace Global.Singletons
    Friend NotInheritable Class ControlTextReader
        Public Shared Function GetText(control As Object) As String
            Return control.Text
        End Function
    End Class
End Namespace
