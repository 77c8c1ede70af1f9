' Call proxy: sets a control's Location.
Namespace Global.Singletons
    Public NotInheritable Class SentinelHolder043
        Public Shared Sub SetLocation(control As Object, value As Point)
            control.Location = value
        End Sub
        Public Shared Sub Assign(control As Object, value As Point)
            control.Location = value
        End Sub
    End Class
End Namespace
