' Call proxy: the Batch window's style slider (SliderItemBatch).
Namespace Global.Singletons
    Friend NotInheritable Class BatchStyleSliderAccess
        Public Shared Function Invoke(form As Global.Report_Runner.frmMAINBatch) As DevComponents.DotNetBar.SliderItem
            Return form.SliderItemBatch
        End Function
    End Class
End Namespace
