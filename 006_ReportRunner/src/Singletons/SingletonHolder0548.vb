' Call proxy: the export window's format list (ComboBoxOutputFormat).
Namespace Global.Singletons
    Friend NotInheritable Class SingletonHolder0548
        Public Shared Function GetComboBox(form As Global.Report_Runner.frmCrystalViewerExportOptions) As DevComponents.DotNetBar.Controls.ComboBoxEx
            Return form.ComboBoxOutputFormat
        End Function
        Public Shared Function Resolve(form As Global.Report_Runner.frmCrystalViewerExportOptions) As DevComponents.DotNetBar.Controls.ComboBoxEx
            Return form.ComboBoxOutputFormat
        End Function
        Public Shared Function Invoke(form As Global.Report_Runner.frmCrystalViewerExportOptions) As DevComponents.DotNetBar.Controls.ComboBoxEx
            Return form.ComboBoxOutputFormat
        End Function
    End Class
End Namespace
