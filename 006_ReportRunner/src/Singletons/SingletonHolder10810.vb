' Call proxy: the export window's character delimiter box (TextBoxCharDelimiter).
Namespace Global.Singletons
    Friend NotInheritable Class SingletonHolder10810
        Public Shared Function Invoke(form As Global.Report_Runner.frmCrystalViewerExportOptions) As Control
            Return form.TextBoxCharDelimiter
        End Function
    End Class
End Namespace
