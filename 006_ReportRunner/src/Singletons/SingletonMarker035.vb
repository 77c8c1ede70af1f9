' Call proxy: the Batch window's ribbon (locked while the batch runs).
Namespace Global.Singletons
    Friend NotInheritable Class SingletonMarker035
        Public Shared Function GetControl(form As Global.Report_Runner.frmMAINBatch) As Control
            Return form.RibbonControl1
        End Function
    End Class
End Namespace
