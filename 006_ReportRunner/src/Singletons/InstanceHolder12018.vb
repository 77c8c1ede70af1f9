' Call proxy: sets a control's Left.
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder12018
        Public Shared Sub Apply(control As Object, value As Integer)
            control.Left = value
        End Sub
    End Class
End Namespace
