' Call proxy: the export window's field delimiter label (JnLabelFieldDelimit).
Namespace Global.Singletons
    Friend NotInheritable Class Holder0342
        Public Shared Function Invoke(form As Global.Report_Runner.frmCrystalViewerExportOptions) As Control
            Return form.JnLabelFieldDelimit
        End Function
    End Class
End Namespace
