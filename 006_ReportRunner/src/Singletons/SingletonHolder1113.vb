' Call proxy: lays the viewer window out again after its start-up (Form.PerformLayout).
Namespace Global.Singletons
    Friend NotInheritable Class SingletonHolder1113
        Public Shared Sub Apply(form As Form)
            form.PerformLayout()
        End Sub
    End Class
End Namespace
