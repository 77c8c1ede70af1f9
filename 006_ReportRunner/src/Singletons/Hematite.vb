' Call proxy: sets a control's Height.
Namespace Global.Singletons
    Public NotInheritable Class Hematite
        Public Shared Sub Apply(control As Object, value As Integer)
            control.Height = value
        End Sub
    End Class
End Namespace
