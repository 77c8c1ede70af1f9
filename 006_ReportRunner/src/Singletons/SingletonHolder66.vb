' Call proxy: forwards to Form.ShowDialog.
Namespace Global.Singletons
    Public NotInheritable Class SingletonHolder66
        Public Shared Function Apply(form As Form) As DialogResult
            Return form.ShowDialog()
        End Function
    End Class
End Namespace
