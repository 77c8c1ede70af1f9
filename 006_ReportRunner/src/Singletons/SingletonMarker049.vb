' Call proxy: the state of a check box or option button as a number: 1 checked, 0 not.
Namespace Global.Singletons
    Public NotInheritable Class SingletonMarker049
        Public Shared Function Invoke(control As Object) As Integer
            Return If(CBool(control.Checked), 1, 0)
        End Function
    End Class
End Namespace
