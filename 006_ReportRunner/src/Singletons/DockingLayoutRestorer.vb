' Call proxy: the docking of the viewer window's panes as last saved: its layout is laid out again.
Namespace Global.Singletons
    Friend NotInheritable Class DockingLayoutRestorer
        Public Shared Sub SetWindowLastStartupDocking(form As Form, value As Boolean)
            form.PerformLayout()
        End Sub
    End Class
End Namespace
