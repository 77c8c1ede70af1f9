' Call proxy: the viewer window's second status label (LabelItem2).
Namespace Global.Singletons
    Friend NotInheritable Class Sentinel97
        Public Shared Function GetControl(form As Global.Report_Runner.frmMAINViewer) As DevComponents.DotNetBar.LabelItem
            Return form.LabelItem2
        End Function
    End Class
End Namespace
