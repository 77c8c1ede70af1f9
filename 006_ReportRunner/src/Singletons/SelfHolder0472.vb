' Call proxy: reads a control's or bar item's Text.
Namespace Global.Singletons
    Friend NotInheritable Class SelfHolder0472
        Public Shared Function GetText(control As Object) As String
            Return control.Text
        End Function
    End Class
End Namespace
