' Call proxy: the export window's character delimiter label (JnLabelCharDelimiter).
Namespace Global.Singletons
    Friend NotInheritable Class Holder0242
        Public Shared Function Invoke(form As Global.Report_Runner.frmCrystalViewerExportOptions) As Control
            Return form.JnLabelCharDelimiter
        End Function
    End Class
End Namespace
