' Call proxy: forwards to Form.ShowDialog(owner).
Namespace Global.Singletons
    Public NotInheritable Class SingletonHolder0434
        Public Shared Function ShowDialog(form As Form, owner As IWin32Window) As DialogResult
            Return form.ShowDialog(owner)
        End Function
    End Class
End Namespace
