' Call proxy: forwards to Focus.
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder1188
        Public Shared Function HasRows(control As Object) As Boolean
            Return control.Focus()
        End Function
        Public Shared Function Run(control As Object) As Boolean
            Return control.Focus()
        End Function
        Public Shared Function Invoke(control As Object) As Boolean
            Return control.Focus()
        End Function
        Public Shared Function Validate(control As Object) As Boolean
            Return control.Focus()
        End Function
        Public Shared Function IsChecked(control As Object) As Boolean
            Return control.Focus()
        End Function
    End Class
End Namespace
