' Call proxy: lays out a form again (PerformLayout).
Namespace Global.Singletons
    Public NotInheritable Class SingletonHolder1042
        Public Shared Sub Invoke(form As Form)
            form.PerformLayout()
        End Sub
    End Class
End Namespace
