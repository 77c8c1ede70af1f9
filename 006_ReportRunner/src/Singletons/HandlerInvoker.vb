' Call proxy: repaints the job window after its report changed.
Namespace Global.Singletons
    Friend NotInheritable Class HandlerInvoker
        Public Shared Sub Run(form As Form, sender As Object, e As EventArgs)
            form.Refresh()
        End Sub
    End Class
End Namespace
