' Call proxy: sets a control's Top.
Namespace Global.Singletons
    Public NotInheritable Class Holder063
        Public Shared Sub Apply(control As Object, value As Integer)
            control.Top = value
        End Sub
    End Class
End Namespace
