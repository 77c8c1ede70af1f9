' Call proxy: sets a window's Icon.
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder1204
        Public Shared Sub Invoke(form As Form, icon As Icon)
            form.Icon = icon
        End Sub
    End Class
End Namespace
