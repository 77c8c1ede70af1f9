' Call proxy: forwards to the Documentor window's background panel, frmMAINDocumentor.PanelBackground.
Namespace Global.Singletons
    Public NotInheritable Class SingletonHolder1204
        Public Shared Function GetValue(form As Global.Report_Runner.frmMAINDocumentor) As Control
            Return form.PanelBackground
        End Function
    End Class
End Namespace
