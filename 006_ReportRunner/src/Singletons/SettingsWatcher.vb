' Call proxy: forwards to Refresh.
Namespace Global.Singletons
    Public NotInheritable Class SettingsWatcher
        Public Shared Sub Apply(control As Object)
            control.Refresh()
        End Sub
        Public Shared Sub Watch(control As Object)
            control.Refresh()
        End Sub
    End Class
End Namespace
