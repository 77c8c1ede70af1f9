' Call proxy: the export window's file dialog (SaveFileDialog1).
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder04812
        Public Shared Function Invoke(form As Global.Report_Runner.frmCrystalViewerExportOptions) As SaveFileDialog
            Return form.SaveFileDialog1
        End Function
    End Class
End Namespace
