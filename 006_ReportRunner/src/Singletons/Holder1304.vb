' Call proxy: the export window's temporary export file name for the selected format (its jnGetTempFileNameForExport).
Namespace Global.Singletons
    Friend NotInheritable Class Holder1304
        Public Shared Function Invoke(form As Global.Report_Runner.frmCrystalViewerExportOptions) As String
            Return form.jnGetTempFileNameForExport()
        End Function
    End Class
End Namespace
