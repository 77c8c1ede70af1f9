' Call proxy: the export window's Browse button (JnButtonBrowseDest).
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder1058
        Public Shared Function Resolve(form As Global.Report_Runner.frmCrystalViewerExportOptions) As jnWindowsControlsLibrary.jnButtonControl
            Return form.JnButtonBrowseDest
        End Function
    End Class
End Namespace
