' Call proxy: the viewer window's Exit ribbon tab.
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder0323
        Public Shared Function GetValue(form As Global.Report_Runner.frmMAINViewer) As DevComponents.DotNetBar.RibbonTabItem
            Return form.RibbonTabExit
        End Function
    End Class
End Namespace
