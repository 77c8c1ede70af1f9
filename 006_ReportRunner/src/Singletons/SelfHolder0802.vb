' Call proxy: shows the wait cursor on a form.
Namespace Global.Singletons
    Public NotInheritable Class SelfHolder0802
        Public Shared Sub BeginWait(form As Form)
            form.Cursor = Cursors.WaitCursor
        End Sub
    End Class
End Namespace
