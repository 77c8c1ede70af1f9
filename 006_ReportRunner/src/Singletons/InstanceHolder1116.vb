' Call proxy: sets a form's Cursor.
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder1116
        Public Shared Sub Apply(form As Form, value As Cursor)
            form.Cursor = value
        End Sub
    End Class
End Namespace
