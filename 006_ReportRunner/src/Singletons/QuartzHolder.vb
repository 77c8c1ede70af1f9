' Call proxy: the export window's Export button (JnButtonExport).
Namespace Global.Singletons
    Friend NotInheritable Class QuartzHolder
        Public Shared Function Resolve(form As Global.Report_Runner.frmCrystalViewerExportOptions) As jnWindowsControlsLibrary.jnButtonControl
            Return form.JnButtonExport
        End Function
    End Class
End Namespace
