' Call proxy: sets a window's WindowState.
Namespace Global.Singletons
    Friend NotInheritable Class WindowStateSetter
        Public Shared Sub SetWindowState(form As Form, state As FormWindowState)
            form.WindowState = state
        End Sub
    End Class
End Namespace
