' Call proxy: fills the export window's list of the previous output folders (its LoadDefaultExportSettings).
Namespace Global.Singletons
    Friend NotInheritable Class Holder0972
        Public Shared Sub Run(form As Global.Report_Runner.frmCrystalViewerExportOptions)
            form.LoadDefaultExportSettings()
        End Sub
    End Class
End Namespace
