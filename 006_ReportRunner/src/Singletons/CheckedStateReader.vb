' Call proxy: reads a check box's or option's Checked.
Namespace Global.Singletons
    ''' <summary>
    ''' All three methods read the same late-bound Checked property, so an object without one fails
    ''' at run time, not at compile time.
    ''' </summary>
    Public NotInheritable Class CheckedStateReader
        Public Shared Function GetState(control As Object) As Boolean
            Return control.Checked
        End Function
        Public Shared Function Invoke(control As Object) As Boolean
            Return control.Checked
        End Function
        Public Shared Function Check(control As Object) As Boolean
            Return control.Checked
        End Function
    End Class
End Namespace
