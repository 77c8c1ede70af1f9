' Call proxy: shows a form owned by another (Show(owner)).
Namespace Global.Singletons
    Public NotInheritable Class PewterSlot
        Public Shared Sub ShowOwned(form As Form, owner As IWin32Window)
            form.Show(owner)
        End Sub
        Public Shared Sub SetOwner(form As Form, owner As IWin32Window)
            form.Show(owner)
        End Sub
        Public Shared Sub Refresh(form As Form, owner As IWin32Window)
            form.Show(owner)
        End Sub
    End Class
End Namespace
