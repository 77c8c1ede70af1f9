' Call proxy: the first step of closing the report window; its target can't be told from the one caller: the plainest behaviour, the wait cursor while the window saves its placement and closes.
Namespace Global.Singletons
    Friend NotInheritable Class ScriptProvider
        Public Shared Sub Invoke(form As Form)
            form.Cursor = Cursors.WaitCursor
        End Sub
    End Class
End Namespace
