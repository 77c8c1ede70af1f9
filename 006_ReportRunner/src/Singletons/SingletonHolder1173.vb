' Call proxy: forwards to the Documentor window's edition label, frmMAINDocumentor.LabelItemEdition.
Namespace Global.Singletons
    Public NotInheritable Class SingletonHolder1173
        Public Shared Function GetValue(form As Global.Report_Runner.frmMAINDocumentor) As Object
            Return form.LabelItemEdition
        End Function
    End Class
End Namespace
