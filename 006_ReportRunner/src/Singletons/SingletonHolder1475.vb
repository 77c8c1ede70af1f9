' Call proxy: the viewer window's edition label (LabelItemEdition).
Namespace Global.Singletons
    Friend NotInheritable Class SingletonHolder1475
        Public Shared Function GetControl(form As Global.Report_Runner.frmMAINViewer) As DevComponents.DotNetBar.LabelItem
            Return form.LabelItemEdition
        End Function
    End Class
End Namespace
