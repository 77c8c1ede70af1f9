' Call proxy: closes a form (Close).
Namespace Global.Singletons
    Public NotInheritable Class Holder011
        Public Shared Sub Prepare(form As Form)
            form.Close()
        End Sub
        Public Shared Sub Finish(form As Form)
            form.Close()
        End Sub
        Public Shared Sub Apply(form As Form)
            form.Close()
        End Sub
        Public Shared Sub Invoke(form As Form)
            form.Close()
        End Sub
        Public Shared Sub Hide(form As Form)
            form.Close()
        End Sub
        Public Shared Sub Run(form As Form)
            form.Close()
        End Sub
        Public Shared Sub Close(form As Form)
            form.Close()
        End Sub
    End Class
End Namespace
