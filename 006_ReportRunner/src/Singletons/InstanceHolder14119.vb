' Call proxy: the viewer window's machine-type label (console, RDP, ICA ...: LabelItemMachineTypeConRdpIcaOth).
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder14119
        Public Shared Function GetControl(form As Global.Report_Runner.frmMAINViewer) As DevComponents.DotNetBar.LabelItem
            Return form.LabelItemMachineTypeConRdpIcaOth
        End Function
    End Class
End Namespace
