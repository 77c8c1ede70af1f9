' Call proxy: forwards to the Documentor window's style manager, frmMAINDocumentor.StyleManagerDocumentor.
Namespace Global.Singletons
    Public NotInheritable Class DocumentorStyleManagerAccess
        Public Shared Function GetValue(form As Global.Report_Runner.frmMAINDocumentor) As Object
            Return form.StyleManagerDocumentor
        End Function
    End Class
End Namespace
