' Call proxy: sets a check box's or option's Checked.
Namespace Global.Singletons
    Public NotInheritable Class ProgressTracker
        Public Shared Sub Apply(control As Object, value As Boolean)
            control.Checked = value
        End Sub
    End Class
End Namespace
