' Call proxy: the viewer window's record selection bar, which the enterprise edition hides.
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder07211
        Public Shared Function GetControl(form As Global.Report_Runner.frmMAINViewer) As DevComponents.DotNetBar.Bar
            Return form.BarBottomRecordSelection
        End Function
    End Class
End Namespace
