' Call proxy: redraws a control (Refresh).
Namespace Global.Singletons
    Public NotInheritable Class Holder0853
        Public Shared Sub Apply(control As Control)
            control.Refresh()
        End Sub
    End Class
End Namespace
