' Call proxy: hides the Documentor window's style and colour choice (its style bar).
Namespace Global.Singletons
    Public NotInheritable Class ScriptGateway
        Public Shared Sub Invoke(form As Global.Report_Runner.frmMAINDocumentor)
            form.ribbonStyleCustomization.Visible = False
        End Sub
    End Class
End Namespace
