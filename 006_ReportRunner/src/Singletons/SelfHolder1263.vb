' Call proxy: lays out a form again (PerformLayout).
Namespace Global.Singletons
    Public NotInheritable Class SelfHolder1263
        Public Shared Sub Invoke(form As Form)
            form.PerformLayout()
        End Sub
    End Class
End Namespace
