' Call proxy: the batch window's timer, frmMAINBatch.Timer1.
Namespace Global.Singletons
    Friend NotInheritable Class SentinelHolder104
        Public Shared Function GetControl(form As Global.Report_Runner.frmMAINBatch) As Timer
            Return form.Timer1
        End Function
    End Class
End Namespace
