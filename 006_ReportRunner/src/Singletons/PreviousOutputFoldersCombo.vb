' Call proxy: the export window's list of the previous output folders (ComboBoxPreviousOutputFolders).
Namespace Global.Singletons
    Friend NotInheritable Class PreviousOutputFoldersCombo
        Public Shared Function Resolve(form As Global.Report_Runner.frmCrystalViewerExportOptions) As DevComponents.DotNetBar.Controls.ComboBoxEx
            Return form.ComboBoxPreviousOutputFolders
        End Function
        Public Shared Function Invoke(form As Global.Report_Runner.frmCrystalViewerExportOptions) As DevComponents.DotNetBar.Controls.ComboBoxEx
            Return form.ComboBoxPreviousOutputFolders
        End Function
    End Class
End Namespace
