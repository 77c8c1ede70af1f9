' Call proxy: reads a control's or timer's Enabled.
Namespace Global.Singletons
    Public NotInheritable Class ControlQuery
        Public Shared Function Check(control As Object) As Boolean
            Return control.Enabled
        End Function
        Public Shared Function GetValue(control As Object) As Boolean
            Return control.Enabled
        End Function
    End Class
End Namespace
