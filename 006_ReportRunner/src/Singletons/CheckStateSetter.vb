' Call proxy: sets a check box's CheckState.
Namespace Global.Singletons
    Public NotInheritable Class CheckStateSetter
        Public Shared Sub Apply(control As Object, value As CheckState)
            control.CheckState = value
        End Sub
    End Class
End Namespace
