' Call proxy: hides the window's style and colour customisation.
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder082
        Public Shared Sub Execute(form As Global.Report_Runner.frmMAINBatch)
            form.RibbonTabItemGroupStyleandColorCustomization.Visible = False
        End Sub
    End Class
End Namespace
