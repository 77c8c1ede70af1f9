' Call proxy: the viewer window's customer-name label, where the licence notices of the start-up are shown.
Namespace Global.Singletons
    Friend NotInheritable Class ViewerCustomerNameLabel
        Public Shared Function GetControl(form As Global.Report_Runner.frmMAINViewer) As DevComponents.DotNetBar.LabelItem
            Return form.LabelItemCustomerName
        End Function
    End Class
End Namespace
