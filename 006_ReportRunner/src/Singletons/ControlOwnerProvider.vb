' Call proxy: the window that owns a window (Form.Owner).
Namespace Global.Singletons
    Friend NotInheritable Class ControlOwnerProvider
        Public Shared Function GetValue(form As Form) As Form
            Return form.Owner
        End Function
    End Class
End Namespace
