' Call proxy: whether the export window may export: it keeps the destination folder among the previous ones (its SaveDefaultExportSettings) and needs a destination.
Namespace Global.Singletons
    Friend NotInheritable Class ExportReadyCheck
        Public Shared Function CanExport(form As Global.Report_Runner.frmCrystalViewerExportOptions) As Boolean
            form.SaveDefaultExportSettings()
            Return Trim(form.TextBoxDestinationWhere.Text) <> ""
        End Function
    End Class
End Namespace
