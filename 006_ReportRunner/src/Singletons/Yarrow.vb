' Call proxy: sets a form's title.
Namespace Global.Singletons
    Public NotInheritable Class Yarrow
        Public Shared Sub Run(form As System.Windows.Forms.Form, title As String)
            form.Text = title
        End Sub
    End Class
End Namespace
