' Call proxy: the export window's destination box (TextBoxDestinationWhere).
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder03512
        Public Shared Function GetTextBox(form As Global.Report_Runner.frmCrystalViewerExportOptions) As DevComponents.DotNetBar.Controls.TextBoxX
            Return form.TextBoxDestinationWhere
        End Function
        Public Shared Function Resolve(form As Global.Report_Runner.frmCrystalViewerExportOptions) As DevComponents.DotNetBar.Controls.TextBoxX
            Return form.TextBoxDestinationWhere
        End Function
        Public Shared Function Invoke(form As Global.Report_Runner.frmCrystalViewerExportOptions) As DevComponents.DotNetBar.Controls.TextBoxX
            Return form.TextBoxDestinationWhere
        End Function
    End Class
End Namespace
