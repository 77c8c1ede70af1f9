' Call proxy: the viewer window's logged-in user label (LabelItemUserIDLoggedIn).
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder13211
        Public Shared Function GetControl(form As Global.Report_Runner.frmMAINViewer) As DevComponents.DotNetBar.LabelItem
            Return form.LabelItemUserIDLoggedIn
        End Function
    End Class
End Namespace
