' Call proxy: the viewer window's first status label (LabelItem1).
Namespace Global.Singletons
    Friend NotInheritable Class ViewerFirstStatusLabel
        Public Shared Function GetControl(form As Global.Report_Runner.frmMAINViewer) As DevComponents.DotNetBar.LabelItem
            Return form.LabelItem1
        End Function
    End Class
End Namespace
