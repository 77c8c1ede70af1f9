' Call proxy: the export window's Quick View (export and open) button (JnButtonQuickView).
Namespace Global.Singletons
    Friend NotInheritable Class FileTemplate
        Public Shared Function Resolve(form As Global.Report_Runner.frmCrystalViewerExportOptions) As jnWindowsControlsLibrary.jnButtonControl
            Return form.JnButtonQuickView
        End Function
    End Class
End Namespace
