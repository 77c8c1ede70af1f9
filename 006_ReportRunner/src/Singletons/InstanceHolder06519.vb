' Call proxy: the export window's field delimiter box (TextBoxFieldDelimiter).
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder06519
        Public Shared Function Invoke(form As Global.Report_Runner.frmCrystalViewerExportOptions) As Control
            Return form.TextBoxFieldDelimiter
        End Function
    End Class
End Namespace
